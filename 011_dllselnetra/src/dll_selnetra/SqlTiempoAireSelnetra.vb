' Reads and writes the TAire data on SQL Server. It creates the BDTAire database and its tables,
' reads configuration, endpoint, product and PLU catalog rows, and stores one BDTAireM3rCdx row
' per transaction. RevisarYCrearBDTAire creates the database (through the master connection) and
' the tables that the readers and SaveTAireCdx query, so it has to have succeeded before they
' return data. Product, PLU and sale-date lookups supply values that SaveTAireCdx then writes,
' together with module-level location, POS, sale date and exchange-rate values. Every method
' catches its exceptions and returns a default object, an empty or partial list, False or the
' current time instead, so a caller gets the same kind of result for a failure as for a missing
' record.
Imports System.Data.SqlClient
Imports System.Data
Imports dll_selnetra
Imports System.Data.OleDb
Namespace dll_selnetra
''' <summary>
''' Each instance carries its own copies of the two connection strings and no other state. Separate
''' instances share only the module-level values they read and, in RevisarYCrearBDTAire, write.
''' </summary>
Public Class SqlTiempoAireSelnetra
    ''' <summary>
    ''' Built once, when the instance is created, by concatenating modSvrSQL, so a later change to
    ''' modSvrSQL does not reach an existing instance. It uses SQL Server authentication and a
    ''' 10-second connect timeout against BDTAire, and serves the insert and most of the readers.
    ''' </summary>
    Public modStrCnnBDTAire As String = "Server=" & modSvrSQL & ";uid=sa;pwd=YOUR_PASSWORD;database=BDTAire;Connection Timeout=10"
    ''' <summary>
    ''' Same server and credentials but the master database, because the existence check and CREATE
    ''' DATABASE have to run while BDTAire may not exist yet.
    ''' </summary>
    Public modStrCnnBDMaster As String = "Server=" & modSvrSQL & ";uid=sa;pwd=YOUR_PASSWORD;database=master;Connection Timeout=10"
    ''' <summary>
    ''' Writes one row into BDTAireM3rCdx per call and returns True only when the INSERT finished
    ''' without an exception. Any failure (connection, missing table, conversion) returns False and
    ''' the exception is discarded. Several columns come from module-level values rather than
    ''' parameters, so whatever those hold at call time is what gets stored.
    ''' </summary>
    Public Function SaveTAireCdx(telefono As String, plu As TAirePlu, cajero As String, pointer As Integer, cuenta As String,
                                 folio As Integer, orderdate As Date, pluPag As TAirePlu, pago As Decimal, produccion As Integer,
                                 resp As TAireResponse, producto As TAireProducto) As Boolean
        Dim rSave As Boolean = False
        Try
            Dim Status As Integer = 0
#Disable Warning BC42016
            Integer.TryParse(folio, folio)
#Enable Warning BC42016
            ' Status is 1 only for a confirmation of exactly "00". Any other code, including an
            ' empty one, stores 0.
            If resp.Confirmacion = "00" Then Status = 1
            ' The nested Using blocks close the connection and dispose the command even when
            ' ExecuteNonQuery throws, before control reaches the Catch.
            Using Sqlcnn As New SqlConnection(modStrCnnBDTAire)
                Using Sqlcmd As New SqlCommand()
                    With Sqlcmd
                        .Connection = Sqlcnn
                        .CommandType = System.Data.CommandType.Text
                        ' The column list and the VALUES list pair up by position. Adding a column
                        ' therefore means adding it to both lists and adding a parameter of the
                        ' same name below; parameters are matched by name, not by order.
                        .CommandText = "INSERT INTO BDTAireM3rCdx " &
                            "( " &
                            "BDTAireM3rCdx_Fec, " &
                            "BDTAireM3rCdx_Status, " &
                            "BDTAireM3rCdx_FecVta, " &
                            "BDTAireM3rCdx_CtaPtr, " &
                            "BDTAireM3rCdx_Loc, " &
                            "BDTAireM3rCdx_Pos, " &
                            "BDTAireM3rCdx_Cajero, " &
                            "BDTAireM3rCdx_Cuenta, " &
                            "BDTAireM3rCdx_Folio, " &
                            "BDTAireM3rCdx_Plu, " &
                            "BDTAireM3rCdx_NomC, " &
                            "BDTAireM3rCdx_NomL, " &
                            "BDTAireM3rCdx_Tot, " &
                            "BDTAireM3rCdx_PluPag, " &
                            "BDTAireM3rCdx_NomCPag, " &
                            "BDTAireM3rCdx_NomLPag, " &
                            "BDTAireM3rCdx_Pago, " &
                            "BDTAireM3rCdx_Tca, " &
                            "BDTAireM3rCdx_idServicio, " &
                            "BDTAireM3rCdx_Produccion, " &
                            "BDTAireM3rCdx_EnvProducto, " &
                            "BDTAireM3rCdx_EnvFechaVenta, " &
                            "BDTAireM3rCdx_EnvTelefono, " &
                            "BDTAireM3rCdx_EnvFolio, " &
                            "BDTAireM3rCdx_EnvFechaInicio, " &
                            "BDTAireM3rCdx_ResConfirmacion, " &
                            "BDTAireM3rCdx_ResDescripcion, " &
                            "BDTAireM3rCdx_ResFolio, " &
                            "BDTAireM3rCdx_XmlEnvio, " &
                            "BDTAireM3rCdx_XmlRespuesta " &
                            ") " &
                            "VALUES " &
                            "( " &
                            "@BDTAireM3rCdx_Fec, " &
                            "@BDTAireM3rCdx_Status, " &
                            "@BDTAireM3rCdx_FecVta, " &
                            "@BDTAireM3rCdx_CtaPtr, " &
                            "@BDTAireM3rCdx_Loc, " &
                            "@BDTAireM3rCdx_Pos, " &
                            "@BDTAireM3rCdx_Cajero, " &
                            "@BDTAireM3rCdx_Cuenta, " &
                            "@BDTAireM3rCdx_Folio, " &
                            "@BDTAireM3rCdx_Plu, " &
                            "@BDTAireM3rCdx_NomC, " &
                            "@BDTAireM3rCdx_NomL, " &
                            "@BDTAireM3rCdx_Tot, " &
                            "@BDTAireM3rCdx_PluPag, " &
                            "@BDTAireM3rCdx_NomCPag, " &
                            "@BDTAireM3rCdx_NomLPag, " &
                            "@BDTAireM3rCdx_Pago, " &
                            "@BDTAireM3rCdx_Tca, " &
                            "@BDTAireM3rCdx_idServicio, " &
                            "@BDTAireM3rCdx_Produccion, " &
                            "@BDTAireM3rCdx_EnvProducto, " &
                            "@BDTAireM3rCdx_EnvFechaVenta, " &
                            "@BDTAireM3rCdx_EnvTelefono, " &
                            "@BDTAireM3rCdx_EnvFolio, " &
                            "@BDTAireM3rCdx_EnvFechaInicio, " &
                            "@BDTAireM3rCdx_ResConfirmacion, " &
                            "@BDTAireM3rCdx_ResDescripcion, " &
                            "@BDTAireM3rCdx_ResFolio, " &
                            "@BDTAireM3rCdx_XmlEnvio, " &
                            "@BDTAireM3rCdx_XmlRespuesta );"
                        ' Fec takes the client clock at insert time and overrides the getdate()
                        ' default declared on the column.
                        .Parameters.Add("@BDTAireM3rCdx_Fec", SqlDbType.DateTime).Value = Date.Now
                        .Parameters.Add("@BDTAireM3rCdx_Status", SqlDbType.Int).Value = Status
                        ' FecVta, Loc, Pos and Tca come from module-level values that are not
                        ' passed to this method.
                        .Parameters.Add("@BDTAireM3rCdx_FecVta", SqlDbType.DateTime).Value = mdatFecVta
                        .Parameters.Add("@BDTAireM3rCdx_CtaPtr", SqlDbType.Int).Value = pointer
                        .Parameters.Add("@BDTAireM3rCdx_Loc", SqlDbType.VarChar).Value = mLoc
                        .Parameters.Add("@BDTAireM3rCdx_Pos", SqlDbType.VarChar).Value = mPos
                        .Parameters.Add("@BDTAireM3rCdx_Cajero", SqlDbType.VarChar).Value = cajero
                        .Parameters.Add("@BDTAireM3rCdx_Cuenta", SqlDbType.VarChar).Value = cuenta
                        ' folio is bound twice, here and as EnvFolio, and orderdate is bound to
                        ' both EnvFechaVenta and EnvFechaInicio. Each pair therefore always stores
                        ' the same value.
                        .Parameters.Add("@BDTAireM3rCdx_Folio", SqlDbType.Int).Value = folio
                        ' plu is the item sold and pluPag the payment item. A Nothing plu, pluPag,
                        ' producto or resp raises NullReferenceException while binding, which the
                        ' Catch turns into False.
                        .Parameters.Add("@BDTAireM3rCdx_Plu", SqlDbType.VarChar).Value = plu.Plu
                        .Parameters.Add("@BDTAireM3rCdx_NomC", SqlDbType.VarChar).Value = plu.NomC
                        ' The NomL columns are TEXT in the table, hence SqlDbType.Text rather than
                        ' VarChar.
                        .Parameters.Add("@BDTAireM3rCdx_NomL", SqlDbType.Text).Value = plu.NomL
                        .Parameters.Add("@BDTAireM3rCdx_Tot", SqlDbType.Decimal).Value = plu.Precio
                        .Parameters.Add("@BDTAireM3rCdx_PluPag", SqlDbType.VarChar).Value = pluPag.Plu
                        .Parameters.Add("@BDTAireM3rCdx_NomCPag", SqlDbType.VarChar).Value = pluPag.NomC
                        .Parameters.Add("@BDTAireM3rCdx_NomLPag", SqlDbType.Text).Value = pluPag.NomL
                        .Parameters.Add("@BDTAireM3rCdx_Pago", SqlDbType.Decimal).Value = pago
                        .Parameters.Add("@BDTAireM3rCdx_Tca", SqlDbType.Decimal).Value = mdecTc
                        .Parameters.Add("@BDTAireM3rCdx_idServicio", SqlDbType.Int).Value = producto.IdServicio
                        .Parameters.Add("@BDTAireM3rCdx_Produccion", SqlDbType.Int).Value = produccion
                        .Parameters.Add("@BDTAireM3rCdx_EnvProducto", SqlDbType.VarChar).Value = producto.Codigo
                        .Parameters.Add("@BDTAireM3rCdx_EnvFechaVenta", SqlDbType.DateTime).Value = orderdate
                        .Parameters.Add("@BDTAireM3rCdx_EnvTelefono", SqlDbType.VarChar).Value = telefono
                        .Parameters.Add("@BDTAireM3rCdx_EnvFolio", SqlDbType.Int).Value = folio
                        .Parameters.Add("@BDTAireM3rCdx_EnvFechaInicio", SqlDbType.DateTime).Value = orderdate
                        ' Response fields are stored as received, including the raw request and
                        ' response XML in TEXT columns.
                        .Parameters.Add("@BDTAireM3rCdx_ResConfirmacion", SqlDbType.VarChar).Value = resp.Confirmacion
                        .Parameters.Add("@BDTAireM3rCdx_ResDescripcion", SqlDbType.VarChar).Value = resp.Descripcion
                        .Parameters.Add("@BDTAireM3rCdx_ResFolio", SqlDbType.Int).Value = resp.Autorizacion
                        .Parameters.Add("@BDTAireM3rCdx_XmlEnvio", SqlDbType.Text).Value = resp.RequestXml
                        .Parameters.Add("@BDTAireM3rCdx_XmlRespuesta", SqlDbType.Text).Value = resp.ResponseXml
                    End With
                    ' The connection is opened only after every parameter is bound, so it stays
                    ' open just for the single statement.
                    Sqlcnn.Open()
                    Sqlcmd.ExecuteNonQuery()
                    Sqlcmd.Parameters.Clear()
                    ' Reached only if ExecuteNonQuery returned without throwing; the affected-row
                    ' count is not checked.
                    rSave = True
                End Using
            End Using
        Catch ex As Exception
            rSave = False
        End Try
        Return rSave
    End Function
    ''' <summary>
    ''' Looks up one catalog product by code, joined to its brand name. When no row matches or the
    ''' query fails it returns a default object with empty strings and zeros, so the result is not
    ''' Nothing on those paths.
    ''' </summary>
    Public Function GetTAireProductoData(codigo As String) As TAireProducto
        ' The LEFT JOIN keeps products whose brand id has no BDTAireM3rCatCom row. For them the
        ' aliased MarcaTelefonica column is NULL, and Field(Of String) returns Nothing.
        Dim sqlText As String = "SELECT " &
                                "    BDTAireM3rCatPro_Id, " &
                                "BDTAireM3rCatPro_Codigo, " &
                                "BDTAireM3rCatPro_Nombre, " &
                                "BDTAireM3rCatPro_PrecioVenta, " &
                                "BDTAireM3rCatPro_idMarcaTelefonica, " &
                                "BDTAireM3rCatCom_Nombre AS BDTAireM3rCatPro_MarcaTelefonica, " &
                                "BDTAireM3rCatPro_idServicio " &
                                "FROM " &
                                "    BDTAireM3rCatPro" & vbTab & "LEFT JOIN BDTAireM3rCatCom ON BDTAireM3rCatPro.BDTAireM3rCatPro_idMarcaTelefonica = BDTAireM3rCatCom.BDTAireM3rCatCom_Id " &
                                "WHERE   BDTAireM3rCatPro_Codigo = @codigo;"
        Dim dt As DataTable
        dt = New DataTable
        Dim data As TAireProducto
        data = New TAireProducto
        data.Codigo = String.Empty
        data.IdServicio = 0
        data.Id = 0
        data.IdMarcaTelefonica = 0
        data.MarcaTelefonica = String.Empty
        data.Nombre = String.Empty
        data.PrecioVenta = 0.0D
        Try
            Using Sqlcnn As New SqlConnection(modStrCnnBDTAire)
                Using Sqlcmd As New SqlCommand(sqlText, Sqlcnn)
                    Sqlcmd.CommandType = System.Data.CommandType.Text
                    ' A Nothing code is sent as an empty string, which matches only products
                    ' stored with an empty code.
                    Sqlcmd.Parameters.Add("@codigo", SqlDbType.VarChar).Value = If(codigo, String.Empty)
                    Using da As New SqlDataAdapter(Sqlcmd)
                        ' Fill opens and closes the still-closed connection itself, so no explicit
                        ' Open is needed.
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            ' Each row replaces data, so with duplicate codes the last row returned wins. If a
            ' conversion throws partway through a row (for example a NULL in an Integer or Decimal
            ' column), the Catch leaves data as that partly filled new object, not the defaults.
            For Each r As DataRow In dt.Rows()
                data = New TAireProducto
                data.Codigo = r.Field(Of String)("BDTAireM3rCatPro_Codigo")
                data.Id = r.Field(Of Integer)("BDTAireM3rCatPro_id")
                data.Nombre = r.Field(Of String)("BDTAireM3rCatPro_Nombre")
                data.PrecioVenta = r.Field(Of Decimal)("BDTAireM3rCatPro_PrecioVenta")
                data.IdMarcaTelefonica = r.Field(Of Integer)("BDTAireM3rCatPro_idMarcaTelefonica")
                data.IdServicio = r.Field(Of Integer)("BDTAireM3rCatPro_idServicio")
                data.MarcaTelefonica = r.Field(Of String)("BDTAireM3rCatPro_MarcaTelefonica")
            Next
        Catch ex As Exception

        End Try
        Return data
    End Function
    ''' <summary>
    ''' Reads a PLU's names and first price from PdvPlu through modStrCnnBDPdv, a connection string
    ''' held outside this class. The SQL trims the names on both sides. When no row matches, the
    ''' caller gets a fresh TAirePlu with its default values.
    ''' </summary>
    Public Function GetTAireDataFromPlu(plu As String) As TAirePlu
        Dim dtPlu As DataTable
        Dim sqlText As String = "SELECT PdvPlu_Cve AS Cve, RTRIM(LTRIM(PdvPlu_NomL)) AS NomL, RTRIM(LTRIM(PdvPlu_NomC)) AS NomC, PdvPlu_Pre1 AS Pre1 FROM PdvPlu WHERE PdvPlu_Cve = @plu;"
        dtPlu = New DataTable
        Dim data As TAirePlu
        data = New TAirePlu
        Try

            Using Sqlcnn As New SqlConnection(modStrCnnBDPdv)
                Using Sqlcmd As New SqlCommand(sqlText, Sqlcnn)
                    Sqlcmd.CommandType = System.Data.CommandType.Text
                    Sqlcmd.Parameters.Add("@plu", SqlDbType.VarChar).Value = If(plu, String.Empty)
                    Using da As New SqlDataAdapter(Sqlcmd)
                        da.Fill(dtPlu)
                    End Using
                End Using
            End Using
            ' If the key matches more than one row, the last one returned wins.
            For Each r As DataRow In dtPlu.Rows()
                data.NomC = r.Field(Of String)("NomC")
                data.NomL = r.Field(Of String)("NomL")
                data.Plu = r.Field(Of String)("Cve")
                data.Precio = r.Field(Of Decimal)("Pre1")
            Next
        Catch ex As Exception
            ' Any failure, including one partway through copying a row, returns a fresh TAirePlu,
            ' so no half-filled object is returned.
            data = New TAirePlu()
        End Try
        Return data
    End Function
    ''' <summary>
    ''' Returns every BDTAireM3rCfg row whose Pos equals pos, in the order the rows come back. An
    ''' empty list means no match or a failure before the first row was added.
    ''' </summary>
    Public Function GetTAireCfg(pos As String) As List(Of TAireCfg)
        Dim data As List(Of TAireCfg)
        data = New List(Of TAireCfg)
        Dim cfg As New TAireCfg
        cfg.Contrasena = String.Empty
        cfg.Pos = pos
        cfg.Servicio = 99999999
        cfg.Usuario = String.Empty

        Dim mDt As DataTable
        mDt = New DataTable
        Try
            Using Sqlcnn As New SqlConnection(modStrCnnBDTAire)
                ' The whole table is loaded and then filtered on the client by the DataView below,
                ' not by a WHERE clause.
                Using Sqlcmd As New SqlCommand("SELECT * FROM BDTAireM3rCfg;", Sqlcnn)
                    Sqlcmd.CommandType = System.Data.CommandType.Text
                    Using da As New SqlDataAdapter(Sqlcmd)
                        da.Fill(mDt)
                    End Using
                End Using
            End Using
            mDt = Trim_Datatable(mDt)
            ' The filter is a DataView expression built by concatenation; a pos containing a
            ' single quote makes the expression invalid, which throws and returns the empty list.
            ' Example: pos "05" gives BDTAireM3rCfg_Pos = '05', matching rows whose Pos equals 05
            ' after Trim_Datatable.
            Dim view As DataView = New DataView(mDt,
                                                ("BDTAireM3rCfg_Pos = '" & pos & "'"),
                                                Nothing,
                                                DataViewRowState.CurrentRows)
            ' ToTable copies the filtered rows into a new DataTable with the same column names,
            ' which the loop reads by name.
            Dim dt As DataTable = view.ToTable()
            For Each r As DataRow In dt.Rows()
                cfg = New TAireCfg()
                cfg.Contrasena = r.Field(Of String)("BDTAireM3rCfg_Contraseña")
                cfg.Pos = r.Field(Of String)("BDTAireM3rCfg_Pos")
                cfg.Servicio = r.Field(Of Integer)("BDTAireM3rCfg_idServicio")
                cfg.Usuario = r.Field(Of String)("BDTAireM3rCfg_Usuario")
                ' A failure on a later row still returns the configurations already added.
                data.Add(cfg)
            Next
        Catch ex As Exception

        End Try
        Return data
    End Function
    ''' <summary>
    ''' Returns every row of BDTAireM3rCatEndPoint as a TAireEndpoint; no filtering by Produccion
    ''' happens here.
    ''' </summary>
    Public Function GetTAireEndpoints() As List(Of TAireEndpoint)
        Dim data As List(Of TAireEndpoint)
        data = New List(Of TAireEndpoint)
        Dim eConfig As New TAireEndpoint

        Dim mDt As DataTable
        mDt = New DataTable
        Try
            Using Sqlcnn As New SqlConnection(modStrCnnBDTAire)
                Using Sqlcmd As New SqlCommand("SELECT * FROM BDTAireM3rCatEndPoint;", Sqlcnn)
                    Sqlcmd.CommandType = System.Data.CommandType.Text
                    Using da As New SqlDataAdapter(Sqlcmd)
                        da.Fill(mDt)
                    End Using
                End Using
            End Using
            mDt = Trim_Datatable(mDt)
            ' A conversion failure partway through the loop returns the endpoints read so far; a
            ' connection or query failure returns an empty list.
            For Each r As DataRow In mDt.Rows()
                eConfig = New TAireEndpoint()
                eConfig.Id = r.Field(Of Integer)("BDTAireM3rCatEndPoint_id")
                eConfig.Produccion = r.Field(Of Integer)("BDTAireM3rCatEndPoint_Produccion")
                eConfig.Url = r.Field(Of String)("BDTAireM3rCatEndPoint_Url")
                data.Add(eConfig)
            Next
        Catch ex As Exception

        End Try
        Return data
    End Function
    ''' <summary>
    ''' Reports whether a database named BDTAire exists by querying sys.databases through the master
    ''' connection. The function's own name serves as the result, which starts as False, so any
    ''' connection or query error returns False.
    ''' </summary>
    Public Function RevisarBDTAire() As Boolean
        Dim sqlCnnMaster As New SqlConnection()
        Dim sqlCmdMaster As New SqlCommand()
        Try
            Dim sqlCnnMasterTemp As SqlConnection = New SqlConnection()
            sqlCnnMasterTemp.ConnectionString = modStrCnnBDMaster
            sqlCnnMaster = sqlCnnMasterTemp
            sqlCnnMaster.Open()
            sqlCmdMaster.Connection = sqlCnnMaster
            Dim bExiste As Integer = 0
            Dim sTxt As String
            ' The batch returns a result set only when the database exists, giving 1 and so True.
            ' When it does not exist, ExecuteScalar returns Nothing, which becomes 0 when assigned
            ' to the Integer, and the result stays False.
            sTxt = "IF EXISTS (SELECT * FROM sys.databases WHERE name = 'BDTAire') " &
                "BEGIN " &
                " SELECT 1;" &
                "END;"
            sqlCmdMaster.CommandText = sTxt
            bExiste = sqlCmdMaster.ExecuteScalar()
            If bExiste = 1 Then RevisarBDTAire = True
            sqlCnnMaster.Close() : sqlCnnMaster.Dispose()
            ' Exit Try jumps straight to Finally, which disposes the command and connection on
            ' every path.
            Exit Try
        Catch ex As Exception
            RevisarBDTAire = False
        Finally
            sqlCmdMaster.Dispose()
            sqlCnnMaster.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Makes sure the BDTAire database and its tables exist, creating what is missing and seeding
    ''' newly created tables from CSV resources. Returns True only when every step ran without an
    ''' exception. An error partway leaves whatever was already created in place, since nothing runs
    ''' inside a transaction.
    ''' </summary>
    Public Function RevisarYCrearBDTAire() As Boolean
        Dim bExiste As Integer : bExiste = 0
        RevisarYCrearBDTAire = False
        ' Puts the BDTAire connection string into the module-level mCnnBDTAire before anything
        ' else, so it is set even if the rest of the method fails.
        mCnnBDTAire = modStrCnnBDTAire
        Try
            Dim str_CrearDBTAire As String
            ' Returns 1 only when this batch creates the database. If BDTAire already exists no
            ' result set comes back, ExecuteScalar yields Nothing and bExiste becomes 0. The data
            ' and log files get fixed paths, so that folder has to exist on the server machine or
            ' CREATE DATABASE fails.
            str_CrearDBTAire = "IF NOT EXISTS (SELECT * FROM sys.databases WHERE name = 'BDTAire') " &
            "BEGIN " &
            "CREATE DATABASE [BDTAire] " &
            " ON  PRIMARY " &
            "( NAME = N'BDTAire_Data', FILENAME = N'C:\SierraBD\Pdv\BDTAire_Data.mdf' , SIZE = 8192KB , MAXSIZE = UNLIMITED, FILEGROWTH = 65536KB ) " &
            " LOG ON " &
            "( NAME = N'BDTAire_Log', FILENAME = N'C:\SierraBD\Pdv\BDTAire_Log.ldf' , SIZE = 1024KB , MAXSIZE = 2048GB , FILEGROWTH = 65536KB ); " &
            " SELECT 1;" &
            "END;"

            Dim str_CrearOpcBDDBTAire As String
            ' Database options are applied once, right after creation; for an existing database
            ' this batch is skipped and its settings are left as they are. Full-text is enabled
            ' only when the service reports that it is installed.
            str_CrearOpcBDDBTAire = "IF (1 = FULLTEXTSERVICEPROPERTY('IsFullTextInstalled')) " &
            "begin EXEC [BDTAire].[dbo].[sp_fulltext_database] @action = 'enable' end; " &
            "ALTER DATABASE [BDTAire] SET ANSI_NULL_DEFAULT OFF; " &
            "ALTER DATABASE [BDTAire] SET ANSI_NULLS OFF; " &
            " ALTER DATABASE [BDTAire] SET ANSI_PADDING OFF; " &
            " ALTER DATABASE [BDTAire] SET ANSI_WARNINGS OFF; " &
            " ALTER DATABASE [BDTAire] SET ARITHABORT OFF; " &
            " ALTER DATABASE [BDTAire] SET AUTO_CLOSE OFF; " &
            " ALTER DATABASE [BDTAire] SET AUTO_SHRINK OFF; " &
            " ALTER DATABASE [BDTAire] SET AUTO_UPDATE_STATISTICS ON; " &
            "ALTER DATABASE [BDTAire] SET CURSOR_CLOSE_ON_COMMIT OFF; " &
            "ALTER DATABASE [BDTAire] SET CURSOR_DEFAULT  GLOBAL; " &
            " ALTER DATABASE [BDTAire] SET CONCAT_NULL_YIELDS_NULL OFF; " &
            " ALTER DATABASE [BDTAire] SET NUMERIC_ROUNDABORT OFF; " &
            " ALTER DATABASE [BDTAire] SET QUOTED_IDENTIFIER OFF; " &
            " ALTER DATABASE [BDTAire] SET RECURSIVE_TRIGGERS OFF; " &
            " ALTER DATABASE [BDTAire] SET DISABLE_BROKER; " &
            " ALTER DATABASE [BDTAire] SET AUTO_UPDATE_STATISTICS_ASYNC OFF; " &
            " ALTER DATABASE [BDTAire] SET DATE_CORRELATION_OPTIMIZATION OFF; " &
            " ALTER DATABASE [BDTAire] SET TRUSTWORTHY OFF; " &
            " ALTER DATABASE [BDTAire] SET ALLOW_SNAPSHOT_ISOLATION OFF; " &
            " ALTER DATABASE [BDTAire] SET PARAMETERIZATION SIMPLE; " &
            " ALTER DATABASE [BDTAire] SET READ_COMMITTED_SNAPSHOT OFF; " &
            " ALTER DATABASE [BDTAire] SET HONOR_BROKER_PRIORITY OFF; " &
            " ALTER DATABASE [BDTAire] SET RECOVERY SIMPLE; " &
            " ALTER DATABASE [BDTAire] SET MULTI_USER; ALTER DATABASE [BDTAire] SET PAGE_VERIFY CHECKSUM;" &
            " ALTER DATABASE [BDTAire] SET DB_CHAINING OFF; " &
            "ALTER DATABASE [BDTAire] SET READ_WRITE;  "

            Using scnn As New SqlConnection(modStrCnnBDMaster)
                Using scmd As New SqlCommand(str_CrearDBTAire, scnn)
                    scnn.Open()
                    bExiste = scmd.ExecuteScalar()
                    ' The options batch runs on a second master connection while the first one is
                    ' still open.
                    If bExiste = 1 Then
                        'abierta conexión
                        Using scnn1 As New SqlConnection(modStrCnnBDMaster)
                            scnn1.Open()
                            Using scmd1 As New SqlCommand(str_CrearOpcBDDBTAire, scnn1)
                                scmd1.ExecuteNonQuery()
                                RevisarYCrearBDTAire = True
                            End Using
                            scnn1.Close()
                        End Using
                    End If
                    scnn.Close()
                End Using
            End Using

            ' From here on the BDTAire database itself is used, whether it was just created or
            ' already existed. Opening fails if the database is absent, which leads to False.
            Using Sqlcnn As New SqlConnection(modStrCnnBDTAire)
                Sqlcnn.Open()
                Using sqlCmd As New SqlCommand()
                    sqlCmd.Connection = Sqlcnn
                    ' tableNames decides which tables are checked and in what order. Foreign keys
                    ' need their referenced table first: BDTAireM3rCatSvc before BDTAireM3rCfg and
                    ' BDTAireM3rCatPro, and BDTAireM3rCatCom before BDTAireM3rCatPro. Otherwise
                    ' the ALTER TABLE throws and the method returns False.
                    For Each tblName In tableNames
                        Dim blnCreateTable As Boolean = False
                        ' True when the Columns schema has no row for the table name, meaning the
                        ' table is missing. Trace: no columns gives Length 0, 0 = 0 is True, Not
                        ' gives False, and False = False is True, so the table is created. A table
                        ' that already exists is never altered, even if its columns differ.
                        If ((Not (Sqlcnn.GetSchema("Columns").Select(("TABLE_NAME = '" _
                                            + (tblName + "'"))).Length = 0)) = False) Then
                            ' A name in tableNames that matches no Case creates nothing and seeds
                            ' nothing.
                            Select Case tblName
                                Case "BDTAireM3rCatSvc"
                                    ' The identity seed is 0 here and in BDTAireM3rCatEndPoint and
                                    ' 1 in the other tables, so the first generated id in these
                                    ' two tables is 0.
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCatSvc] ([BDTAireM3rCatSvc_id] INT IDENTITY(0,1) NOT NULL,[BDTAireM3rCatSvc_Descripcion] VARCHAR(255));"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "CREATE UNIQUE NONCLUSTERED INDEX [IX_BDTAireM3rCatSvc] ON [dbo].[BDTAireM3rCatSvc] ([BDTAireM3rCatSvc_id] ASC);"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                                Case "BDTAireM3rCfg"
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCfg] ([BDTAireM3rCfg_id] INT IDENTITY(1,1) NOT NULL,[BDTAireM3rCfg_Pos] VARCHAR(10),[BDTAireM3rCfg_idServicio] INT,[BDTAireM3rCfg_Usuario] VARCHAR(60),[BDTAireM3rCfg_Contraseña] VARCHAR(60));"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "CREATE UNIQUE NONCLUSTERED INDEX [IX_BDTAireM3rCfg] ON [dbo].[BDTAireM3rCfg] ([BDTAireM3rCfg_id] ASC);"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "ALTER TABLE [BDTAireM3rCfg] ADD CONSTRAINT [FK_BDTAireM3rCfg_idServicio] FOREIGN KEY ([BDTAireM3rCfg_idServicio]) REFERENCES [BDTAireM3rCatSvc] ([BDTAireM3rCatSvc_id]) ON DELETE NO ACTION ON UPDATE CASCADE;"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                                Case "BDTAireM3rCdx"
                                    ' This branch leaves blnCreateTable False, so the table that
                                    ' SaveTAireCdx writes to starts empty, with no CSV seeding and
                                    ' no unique index.
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCdx] ([BDTAireM3rCdx_id] INT IDENTITY(1,1) NOT NULL,[BDTAireM3rCdx_Fec] DATETIME DEFAULT getdate() NOT NULL,[BDTAireM3rCdx_Status] INT,[BDTAireM3rCdx_FecVta] DATETIME,[BDTAireM3rCdx_CtaPtr] INT,[BDTAireM3rCdx_Loc] VARCHAR(30),[BDTAireM3rCdx_Pos] VARCHAR(30),[BDTAireM3rCdx_Cajero] VARCHAR(30),[BDTAireM3rCdx_Cuenta] VARCHAR(6),[BDTAireM3rCdx_Folio] INT,[BDTAireM3rCdx_Plu] VARCHAR(5),[BDTAireM3rCdx_NomC] VARCHAR(40),[BDTAireM3rCdx_NomL] TEXT,[BDTAireM3rCdx_Tot] DECIMAL(18, 2),[BDTAireM3rCdx_PluPag] VARCHAR(5),[BDTAireM3rCdx_NomCPag] VARCHAR(40),[BDTAireM3rCdx_NomLPag] TEXT,[BDTAireM3rCdx_Pago] DECIMAL(18, 2),[BDTAireM3rCdx_Tca] DECIMAL(18, 2),[BDTAireM3rCdx_idServicio] INT,[BDTAireM3rCdx_Produccion] INT,[BDTAireM3rCdx_EnvProducto] VARCHAR(40),[BDTAireM3rCdx_EnvFechaVenta] DATETIME,[BDTAireM3rCdx_EnvTelefono] VARCHAR(40),[BDTAireM3rCdx_EnvFolio] INT,[BDTAireM3rCdx_EnvFechaInicio] DATETIME,[BDTAireM3rCdx_ResConfirmacion] VARCHAR(10),[BDTAireM3rCdx_ResDescripcion] VARCHAR(255),[BDTAireM3rCdx_ResFolio] INT,[BDTAireM3rCdx_XmlEnvio] TEXT,[BDTAireM3rCdx_XmlRespuesta] TEXT);"
                                    sqlCmd.ExecuteNonQuery()
                                Case "BDTAireM3rCatCom"
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCatCom] ([BDTAireM3rCatCom_id] INT IDENTITY(1,1) NOT NULL,[BDTAireM3rCatCom_Nombre] VARCHAR(250));"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "CREATE UNIQUE NONCLUSTERED INDEX [IX_BDTAireM3rCatCom] ON [dbo].[BDTAireM3rCatCom] ([BDTAireM3rCatCom_id] ASC);"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                                Case "BDTAireM3rCatPro"
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCatPro] ([BDTAireM3rCatPro_id] INT IDENTITY(1,1) NOT NULL,[BDTAireM3rCatPro_Codigo] VARCHAR(10),[BDTAireM3rCatPro_Nombre] VARCHAR(250),[BDTAireM3rCatPro_PrecioVenta] DECIMAL(18, 2),[BDTAireM3rCatPro_idMarcaTelefonica] INT,[BDTAireM3rCatPro_idServicio] INT);"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "CREATE UNIQUE NONCLUSTERED INDEX [IX_BDTAireM3rCatPro] ON [dbo].[BDTAireM3rCatPro] ([BDTAireM3rCatPro_id] ASC);"
                                    sqlCmd.ExecuteNonQuery()

                                    ' Both foreign keys go in one batch separated by a line break.
                                    ' If the second one fails, the first stays in place.
                                    sqlCmd.CommandText = "ALTER TABLE [BDTAireM3rCatPro] ADD CONSTRAINT [FK_BDTAireM3rCatPro_idMarcaTelefonica] FOREIGN KEY ([BDTAireM3rCatPro_idMarcaTelefonica]) " &
                                                        "REFERENCES [BDTAireM3rCatCom] ([BDTAireM3rCatCom_id]) ON DELETE NO ACTION ON UPDATE CASCADE;" & vbCrLf &
                                                        "ALTER TABLE [BDTAireM3rCatPro] ADD CONSTRAINT [FK_BDTAireM3rCatPro_idServicio] FOREIGN KEY ([BDTAireM3rCatPro_idServicio]) " &
                                                        "REFERENCES [BDTAireM3rCatSvc] ([BDTAireM3rCatSvc_id]) ON DELETE NO ACTION ON UPDATE CASCADE;"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                                Case "BDTAireM3rCatMsg"
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCatMsg] ([BDTAireM3rCatMsg_id] INT IDENTITY(1,1) NOT NULL,[BDTAireM3rCatMsg_Codigo] VARCHAR(10),[BDTAireM3rCatMsg_Descripcion] VARCHAR(250));"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                                Case "BDTAireM3rCatEndPoint"
                                    sqlCmd.CommandText = "CREATE TABLE [BDTAireM3rCatEndPoint] ([BDTAireM3rCatEndPoint_id] INT IDENTITY(0,1) NOT NULL,[BDTAireM3rCatEndPoint_Produccion] INT NOT NULL,[BDTAireM3rCatEndPoint_Url] VARCHAR(1024));"
                                    sqlCmd.ExecuteNonQuery()

                                    sqlCmd.CommandText = "CREATE UNIQUE NONCLUSTERED INDEX [IX_BDTAireM3rCatEndPoint] ON [dbo].[BDTAireM3rCatEndPoint] ([BDTAireM3rCatEndPoint_id] ASC);"
                                    sqlCmd.ExecuteNonQuery()
                                    blnCreateTable = True
                            End Select
                            ' Seeding runs only for a table created in this call, so an existing
                            ' table never receives the CSV rows again. An empty or missing CSV
                            ' leaves the new table empty.
                            If blnCreateTable = True Then
                                ' Get CSV data for the table.
                                Dim csvString As String = CsvResourceManager.GetCsvData(tblName, False, False)

                                ' Check if CSV data is available and parse it.
                                If Not String.IsNullOrEmpty(csvString) Then
                                    Dim csvDataTable As DataTable = CsvParser.ParseCsv(csvString)

                                    ' Insert the parsed data into the database.
                                    DataInserter.InsertData(csvDataTable, tblName, False)
                                End If
                            End If
                        End If
                    Next
                End Using
            End Using
            ' Reached after every table check, including when nothing needed creating.
            RevisarYCrearBDTAire = True
        Catch ex As Exception
            RevisarYCrearBDTAire = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the sale date stored in PdvPrm under key '0001', in the database reached through
    ''' modStrCnnBDPdv. It falls back to the current date and time when the row is missing, the
    ''' query fails or the value is NULL.
    ''' </summary>
    Public Function GetBdPdvFecVta() As Date
        Dim fecVta As Date
        Dim sqlText As String = "SELECT PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = '0001';"
        fecVta = Date.Now
        Try
            Using Sqlcnn As New SqlConnection(modStrCnnBDPdv)
                Using Sqlcmd As New SqlCommand(sqlText, Sqlcnn)
                    Sqlcnn.Open()
                    Dim result As Object = Sqlcmd.ExecuteScalar()
                    ' ExecuteScalar gives Nothing when there is no row. A NULL column comes back
                    ' as DBNull instead; Convert.ToDateTime throws on it, and the Catch keeps the
                    ' fallback.
                    If result IsNot Nothing Then
                        fecVta = Convert.ToDateTime(result)
                    End If
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return fecVta
    End Function
End Class
End Namespace
