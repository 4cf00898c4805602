' Loads the product-code form: it picks the Program Files folder, prepares fields and the grid,
' applies permissions and optional resizing, shows the logo, then checks the central point-of-sale
' database. Valida_Sku runs three lookups through Existe_Sku to flag whether the code in strCveSku
' has movements, stock or receptions. Existe_Sku needs cnnBDSkuE already open. Carga_SkuC fills a
' view of central SKUs from vwSku. Everything is shared through form-level fields such as strSkuE,
' bolExisteSku and bolError.
Imports ClaseMarca
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports ClaseNextNumber
Imports ClaseLimpiaCaracteres
Imports System.math
Imports System.Data.SqlClient
Imports ClaseConecta
Imports ClaseLocalGlobal
Imports ClaseConectaBDPdv
Imports ClasePdv_Central
Imports System.Drawing.Printing
Imports ClaseExportarExcel
Imports clasedescuenta
Imports ClaseResize

Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " load... "

    Private Sub frmPdv_AltaSku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On an AMD64 processor the x86 Program Files folder is used; on any other value the plain
        ' Program Files folder is kept in strPf.
        strPf = System.Environment.GetEnvironmentVariable("processor_architecture")

        If strPf = "AMD64" Then
            strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        Inicializar_Campos()
        Me.chkAut.Checked = False
        '======================== Exhibe Articulos en grid
        Exhibe_Sku()
        bLoad = False

        Carga_controles()

        Autoriza_Opciones()

        Autoriza_botones()

        ' Resizing happens only when mRes is 1, and mGrd is set to the grid before ResizeGrid,
        ' which takes no arguments.
        If mRes = 1 Then
            Dim r As New claseResizeForm
            r.ResizeForm(Me, mWidht, mHeight)
            mGrd = Me.grdSku
            r.ResizeGrid()
            Me.CenterToScreen()
        End If

        'busca el logo
        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()
        ' Errors while setting the logo or the icon are swallowed, so a missing image does not
        ' stop the form from loading.
        Try
            Me.PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception

        End Try

        Validar_Plu81101()
        Me.txtSvrPdvC.Text = mSvrPdvC
        ' Verifica_BDPdvC sets bolError, and when it is True the three central-database buttons
        ' are hidden.
        Me.Verifica_BDPdvC()
        If bolError = True Then
            Me.CedisToolStripButton1.Visible = False
            Me.SkuBorToolStripButton1.Visible = False
            Me.SkuNoBorToolStripButton2.Visible = False
        End If

        Me.txtCve.Focus()

    End Sub

#End Region

#Region " util... "

    Private Sub Valida_Sku()

        'Validar que el articulo no exista con movimientos
        strSkuE = "SELECT OpeMov.OpeMov_Ins AS aIns, " & _
                        "OpeIns.OpeIns_Upc AS aSku " & _
                    "FROM   OpeMov INNER JOIN " & _
                    "OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve " & _
                    "WHERE OpeIns.OpeIns_Upc = " & PreparaStr(strCveSku)
        ' Existe_Sku reads strSkuE and writes bolExisteSku, so each result is copied into its own
        ' flag before the next query replaces both.
        Existe_Sku()
        bolExiCdx = False
        If bolExisteSku = True Then
            bolExiCdx = True
        End If

        'Validar que el articulo no exista con stock
        strSkuE = "SELECT OpeStk.OpeStk_Ins AS aIns, " & _
                  "OpeIns.OpeIns_Upc AS aSku " & _
                "FROM   OpeIns INNER JOIN " & _
                    "OpeStk ON OpeIns.OpeIns_Cve = OpeStk.OpeStk_Ins " & _
                "WHERE OpeIns.OpeIns_Upc = " & PreparaStr(strCveSku)
        Existe_Sku()
        bolExiAgr = False
        If bolExisteSku = True Then
            bolExiAgr = True
        End If

        'Valida que exista con recepcion
        strSkuE = "SELECT OpeCdx.OpeCdx_Ins AS aIns, " & _
                   "OpeIns.OpeIns_Upc AS aSku " & _
               "FROM   OpeIns INNER JOIN " & _
                   "OpeCdx ON OpeIns.OpeIns_Cve = OpeCdx.OpeCdx_Ins " & _
               "WHERE OpeIns.OpeIns_Upc = " & PreparaStr(strCveSku)
        Existe_Sku()
        bolExiRec = False
        If bolExisteSku = True Then
            bolExiRec = True
        End If

    End Sub

    Private Sub Existe_Sku()
        Try
            bolExisteSku = False

            ' Only HasRows is checked, so a single match is enough. On an error the message is
            ' shown and bolExisteSku stays False. The Finally block disposes the command and
            ' adapter and closes the reader if it was opened.
            cmdSkuE = New SqlClient.SqlCommand(strSkuE, cnnBDSkuE)
            dapSkuE.SelectCommand = New SqlClient.SqlCommand(strSkuE, cnnBDSkuE)
            darSkuE = cmdSkuE.ExecuteReader

            If darSkuE.HasRows Then

                bolExisteSku = True

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSkuE.Dispose()
            dapSkuE.Dispose()
            If Not darSkuE Is Nothing Then darSkuE.Close()
        End Try


    End Sub

    Private Sub Carga_SkuC()
        '====================== Sku de Central
        Try
            ' Opens its own connection from modstrcnnBDPdvC and closes it in Finally. davSkuC
            ' points at the table's DefaultView, which is filled before the dataset is disposed.
            cnnBDSkuC.ConnectionString = modstrcnnBDPdvC
            cnnBDSkuC.Open()

            strSkuC = "SELECT * FROM vwSku "

            dapSkuC.SelectCommand = New SqlClient.SqlCommand(strSkuC, cnnBDSkuC)
            dasSkuC = New DataSet
            dapSkuC.Fill(dasSkuC, "tabSkuC")

            If dasSkuC IsNot Nothing Then
                davSkuC = New DataView
                davSkuC = dasSkuC.Tables("tabSkuC").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSkuC.Dispose()
            dasSkuC.Dispose()
            cnnBDSkuC.Close()
            cnnBDSkuC.Dispose()
        End Try

    End Sub

    Private Sub Verifica_BDPdvC()
        '=== busca si hay BD de central 13/Sep/2012

        If mSvrPdvC <> "" Then
            ' Any non-empty result from the connection test counts as a failure and marks
            ' txtSvrPdvC. An empty mSvrPdvC sets bolError without any test.
            If PruebaConexion_BDPdvC("", "", "") <> "" Then
                ErrorProv.SetError(Me.txtSvrPdvC, "No hay conexión a " & modstrBDPdvC)
                bolError = True
            Else
                bolError = False
            End If
        Else
            bolError = True
        End If

    End Sub


#End Region

End Class
