' Tests the databases this point-of-sale station is configured to use, shows each result on status
' labels, identifies employees by fingerprint, and loads the catalog views the form works from.
' Exhibe_ConexionBD reads single-character flags from mVecPdv at fixed positions. For each enabled
' database it builds a catalog name from a license code and the current year, probes it, and
' records 1 or 0 in a matching mCnxBd flag. A fingerprint capture reloads the stored templates
' from PdvFgr and puts the matching employee number into txtCve. Cargar_Catalogos runs the catalog
' loaders one after another; each fills a DataSet over modstrcnnBDPdv and publishes its
' DefaultView through an m-prefixed view field.
Imports System.Data.SqlClient
Imports DPFP.Verification
Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Inicio Principal"
    '********************************************************************************************
    '* Inicio del Proceso Principal
    '********************************************************************************************
    Private Sub Exhibe_ConexionBD()
        'Conexión a la base de datos
        If mLic = "" Then
            ' With no license code set, strLicZalvirio is used. mLic feeds every fallback database
            ' name below, so it must be assigned before those names are built.
            mLic = strLicZalvirio
        End If
        ' Character 24 of mVecPdv enables BDCer. Mid is 1-based and returns an empty string past
        ' the end, so a shorter vector reads as disabled.
        If Mid(mVecPdv, 24, 1) = "1" Then
            If mSvrCer <> "" Then
                ' An empty return from the probe counts as a successful connection; any other text
                ' counts as failure.
                If PruebaConexion_BDCer("", "", "") = "" Then
                    lblBDCer.Text = "BDCer = 1"
                    lblBDCer.ForeColor = Color.Black
                    ' The flag becomes 1 only when the feature is enabled, a server name is set
                    ' and the probe succeeds. Every other path stores 0 and paints the label red.
                    mCnxBdCer = 1
                Else
                    lblBDCer.Text = "BDCer = 0"
                    lblBDCer.ForeColor = Color.Red
                    mCnxBdCer = 0
                End If
            Else
                lblBDCer.Text = "BDCer = 0"
                lblBDCer.ForeColor = Color.Red
                mCnxBdCer = 0
            End If
        Else
            lblBDCer.Text = "BDCer = 0"
            lblBDCer.ForeColor = Color.Red
            mCnxBdCer = 0
        End If

        ' BDVip uses the same three-level check with flag position 25, but the server name it
        ' tests is mSvrRec.
        If Mid(mVecPdv, 25, 1) = "1" Then
            If mSvrRec <> "" Then
                If PruebaConexion_BDVip("", "", "") = "" Then
                    lblBDVip.Text = "BDVip = 1"
                    lblBDVip.ForeColor = Color.Black
                    mCnxBdVip = 1
                Else
                    lblBDVip.Text = "BDVip = 0"
                    lblBDVip.ForeColor = Color.Red
                    mCnxBdVip = 0
                End If
            Else
                lblBDVip.Text = "BDVip = 0"
                lblBDVip.ForeColor = Color.Red
                mCnxBdVip = 0
            End If
        Else
            lblBDVip.Text = "BDVip = 0"
            lblBDVip.ForeColor = Color.Red
            mCnxBdVip = 0
        End If

        ' The Socios database uses flag position 26 and the license code in characters 13 to 18 of
        ' strVecLic.
        If Mid(mVecPdv, 26, 1) = "1" Then   'Conexión a la base de datos Socios
            Try
                ' Any exception from reading the slot leaves strLicBd empty, so the name falls
                ' back to mLic.
                strLicBd = Mid(strVecLic, 13, 6).Trim
            Catch ex As Exception
                strLicBd = ""
            End Try
            If strLicBd = "" Then
                ' A slot holding "ABC   " trims to "ABC" and gives BDRfc_ABC_ followed by the
                ' current year. Because of this, each calendar year maps to its own database.
                modstrBDRfc = "BDRfc_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDRfc = "BDRfc_" & strLicBd & "_" & Now.Year.ToString
            End If
            ' The connection string is built before the server check, so it is assigned even when
            ' mSvrRfc is empty. With pooling off, each open makes a new physical connection.
            modstrcnnBDRfc = "Data Source=" & mSvrRfc & _
                                   ";User ID=sa;Password=" & _
                                   modPswSql & _
                                   ";Initial Catalog=" & modstrBDRfc & _
                                   ";POOLING=FALSE"
            If mSvrRfc <> "" Then
                If PruebaConexion_BDRfc("", "", "") = "" Then
                    lblBDRfc.Text = modstrBDRfc & " = 1"
                    lblBDRfc.ForeColor = Color.Black
                    mCnxBdRfc = 1
                Else
                    lblBDRfc.Text = modstrBDRfc & " = 0"
                    lblBDRfc.ForeColor = Color.Red
                    mCnxBdRfc = 0
                End If
            Else
                lblBDRfc.Text = modstrBDRfc & " = 0"
                lblBDRfc.ForeColor = Color.Red
                mCnxBdRfc = 0
            End If
        Else
            ' With the feature off, the label shows the name built from mLic alone, even if
            ' strVecLic holds a code for this database. modstrBDRfc keeps whatever value it had
            ' before.
            lblBDRfc.Text = "BDRfc_" & mLic & "_" & Now.Year.ToString & " = 0"
            lblBDRfc.ForeColor = Color.Red
            mCnxBdRfc = 0
        End If

        ' The accounts-operations database follows the same pattern: flag position 41, license
        ' code in characters 19 to 24, server mSvrOpe, label lblBdOpe2.
        If Mid(mVecPdv, 41, 1) = "1" Then 'Conexión a la base de datos de Operaciones de Cuentas
            Try
                strLicBd = Mid(strVecLic, 19, 6).Trim
            Catch ex As Exception
                strLicBd = ""
            End Try
            If strLicBd = "" Then
                modstrBDOpe = "BDOpe_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDOpe = "BDOpe_" & strLicBd & "_" & Now.Year.ToString
            End If
            modstrcnnBDOpe = "Data Source=" & mSvrOpe & _
                                   ";User ID=sa;Password=" & _
                                   modPswSql & _
                                   ";Initial Catalog=" & modstrBDOpe & _
                                   ";POOLING=FALSE"
            If mSvrOpe <> "" Then
                If PruebaConexion_BDOpe("", "", "") = "" Then
                    lblBdOpe2.Text = modstrBDOpe & " = 1"
                    lblBdOpe2.ForeColor = Color.Black
                    mCnxBdOpe = 1
                Else
                    lblBdOpe2.Text = modstrBDOpe & " = 0"
                    lblBdOpe2.ForeColor = Color.Red
                    mCnxBdOpe = 0
                End If
            Else
                lblBdOpe2.Text = modstrBDOpe & " = 0"
                lblBdOpe2.ForeColor = Color.Red
                mCnxBdOpe = 0
            End If
        Else
            lblBdOpe2.Text = "BDOpe_" & mLic & "_" & Now.Year.ToString & " = 0"
            lblBdOpe2.ForeColor = Color.Red
            mCnxBdOpe = 0
        End If

        ' CXC uses flag position 44, license code in characters 31 to 36, and server mSvrCxc.
        If Mid(mVecPdv, 44, 1) = "1" Then   'Conexión a la base de datos CXC
            Try
                strLicBd = Mid(strVecLic, 31, 6).Trim
            Catch ex As Exception
                strLicBd = ""
            End Try
            If strLicBd = "" Then
                modstrBDCxc = "BDCxc_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDCxc = "BDCxc_" & strLicBd & "_" & Now.Year.ToString
            End If
            modstrcnnBDCxc = "Data Source=" & mSvrCxc & _
                                   ";User ID=sa;Password=" & _
                                   modPswSql & _
                                   ";Initial Catalog=" & modstrBDCxc & _
                                   ";POOLING=FALSE"
            If mSvrCxc <> "" Then
                If PruebaConexion_BDCxc("", "", "") = "" Then
                    lblBDCxc.Text = modstrBDCxc & " = 1"
                    lblBDCxc.ForeColor = Color.Black
                    mCnxBdCxc = 1
                Else
                    lblBDCxc.Text = modstrBDCxc & " = 0"
                    lblBDCxc.ForeColor = Color.Red
                    mCnxBdCxc = 0
                End If
            Else
                lblBDCxc.Text = modstrBDCxc & " = 0"
                lblBDCxc.ForeColor = Color.Red
                mCnxBdCxc = 0
            End If
        Else
            lblBDCxc.Text = "BDCxc_" & mLic & "_" & Now.Year.ToString & " = 0"
            lblBDCxc.ForeColor = Color.Red
            mCnxBdCxc = 0
        End If

        ' The comparison with "1" matches the 1 stored above, so AutVerCxc runs only after a
        ' successful CXC probe. Its result goes to bolError, which this method does not read
        ' again.
        If mCnxBdCxc = "1" Then
            bolError = ActualizaBDCxc.AutVerCxc(modstrcnnBDCxc)
        End If

        ' The web database uses flag position 108 and server mSvrWeb. Its label shows a fixed
        ' name, with no license or year.
        If Mid(mVecPdv, 108, 1) = "1" Then  'BD Web 
            If mSvrWeb <> "" Then
                If PruebaConexion_BDWeb("", "", "") = "" Then
                    lblBDWeb.Text = "BDWeb = 1"
                    lblBDWeb.ForeColor = Color.Black
                    mCnxBdWeb = 1
                Else
                    lblBDWeb.Text = "BDWeb = 0"
                    lblBDWeb.ForeColor = Color.Red
                    mCnxBdWeb = 0
                End If
            Else
                lblBDWeb.Text = "BDWeb = 0"
                lblBDWeb.ForeColor = Color.Red
                mCnxBdWeb = 0
            End If
        Else
            lblBDWeb.Text = "BDWeb = 0"
            lblBDWeb.ForeColor = Color.Red
            mCnxBdWeb = 0
        End If

        ' CXP uses flag position 124 and license code in characters 55 to 60. It updates no label;
        ' only mCnxBdCxp records the result.
        If Mid(mVecPdv, 124, 1) = "1" Then   'Conexión a la base de datos CXP
            Try
                strLicBd = Mid(strVecLic, 55, 6).Trim
            Catch ex As Exception
                strLicBd = ""
            End Try
            If strLicBd = "" Then
                modstrBDCxp = "BDCxp_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDCxp = "BDCxp_" & strLicBd & "_" & Now.Year.ToString
            End If
            modstrcnnBDCxp = "Data Source=" & mSvrCxp & _
                                   ";User ID=sa;Password=" & _
                                   modPswSql & _
                                   ";Initial Catalog=" & modstrBDCxp & _
                                   ";POOLING=FALSE"
            If mSvrCxp <> "" Then
                If PruebaConexion_BDCxp("", "", "") = "" Then
                    mCnxBdCxp = 1
                Else
                    mCnxBdCxp = 0
                End If
            Else
                mCnxBdCxp = 0
            End If
        Else
            mCnxBdCxp = 0
        End If

        'Conexión a la base de datos de Contabilidad
        If Mid(mVecPdv, 125, 1) = "1" Then
            ' Accounting uses flag position 125 and license code in characters 61 to 66. Like CXP,
            ' it sets only mCnxBdCnt.
            Try
                strLicBd = Mid(strVecLic, 61, 6).Trim
            Catch ex As Exception
                strLicBd = ""
            End Try
            If strLicBd = "" Then
                modstrBDCnt = "BDCnt_" & mLic & "_" & Now.Year.ToString
            Else
                modstrBDCnt = "BDCnt_" & strLicBd & "_" & Now.Year.ToString
            End If

            modstrcnnBDCnt = "Data Source=" & mSvrCnt & _
                                   ";User ID=sa;Password=" & _
                                   modPswSql & _
                                   ";Initial Catalog=" & modstrBDCnt & _
                                   ";POOLING=FALSE"

            If mSvrCnt <> "" Then
                If PruebaConexion_BDCnt("", "", "") = "" Then
                    mCnxBdCnt = 1
                Else
                    mCnxBdCnt = 0
                End If
            Else
                mCnxBdCnt = 0
            End If
        Else
            mCnxBdCnt = 0
        End If

    End Sub
    ''' <summary>
    ''' Runs when the fingerprint control completes a capture. The feature set is compared against
    ''' every stored template until the first match, and the result sets bolHuella, mEmp and, on
    ''' success, the employee key box.
    ''' </summary>
    Private Sub VerificationControl_OnComplete(ByVal Control As Object, ByVal FeatureSet As DPFP.FeatureSet, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles VerificationControl.OnComplete
        ' Vars
        Dim Result As New DPFP.Verification.Verification.Result
        Dim Verificator As New DPFP.Verification.Verification
        Dim bytes As Byte()
        Dim ms As IO.MemoryStream
        Dim Blnverificado As Boolean

        Blnverificado = False

        ' The table is reloaded on each capture, so enrolments made while the form is open are
        ' seen.
        getfingersTable()

        ' "0000" is the employee number kept when no template matches.
        strNumEmp = "0000"

        '----------------------------------------- Para las 10 huellas

        For Each dr As DataRow In dtFingers.Rows
            ' Columns 1 to 10 of each PdvFgr row hold one template per finger and column 0 holds
            ' the employee number, so the table needs at least eleven columns. Null columns are
            ' unenrolled fingers and are skipped.
            For iFP As Integer = 1 To 10
                If Not IsDBNull(dr(iFP)) Then
                    '------------------------------Grab Template and Convert into Template
                    bytes = DirectCast(dr(iFP), Byte())
                    ms = New IO.MemoryStream(bytes)

                    Dim Template = New DPFP.Template(ms)

                    '--------------------------Verify two finger print patterns
                    Verificator.Verify(FeatureSet, Template, Result)

                    If Result.Verified Then
                        EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Success
                        ' The employee number is padded to four digits. For example, 7 read from
                        ' column 0 becomes "0007".
                        strNumEmp = CType(dr(0), String)
                        strNumEmp = strNumEmp.PadLeft(4, "0"c)
                        Blnverificado = True
                        ' This leaves only the finger loop. The check after the inner loop is what
                        ' also ends the row loop.
                        Exit For
                    End If
                End If
                If Blnverificado Then
                    Exit For
                End If
            Next
            If Blnverificado Then
                Exit For
            End If
        Next

        ' Result holds the outcome of the last Verify call. After an early exit that is the match;
        ' otherwise the last comparison failed, and mEmp is reset to "0000".
        If Not Result.Verified Then
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            bolHuella = False
            mEmp = "0000"
        Else
            bolHuella = True
            mEmp = strNumEmp
        End If

        ' Only a match writes the key fields. A failed scan leaves whatever is already in txtCve.
        If bolHuella = True Then
            strCve = mEmp
            txtCve.Text = mEmp
        End If
    End Sub
    ''' <summary>
    ''' Fills dtFingers with every row and column of PdvFgr over the point-of-sale connection. The
    ''' verification handler depends on that table's column order.
    ''' </summary>
    Sub getfingersTable()
        Dim cnnfingers As SqlConnection
        Dim strCommand As String
        Dim cmdfingers As SqlCommand
        Dim daradapter As SqlDataAdapter
        ' A new table is created on every capture, so prints changed since the last scan are
        ' reloaded. If the query fails the error is shown and the table stays empty, so the
        ' capture can never verify.
        dtFingers = New DataTable
        cnnfingers = New System.Data.SqlClient.SqlConnection(modstrcnnBDPdv)
        Try
            cnnfingers.Open()
            strCommand = "SELECT * FROM PdvFgr"
            cmdfingers = New System.Data.SqlClient.SqlCommand(strCommand, cnnfingers)
            daradapter = New SqlDataAdapter(cmdfingers)
            daradapter.Fill(dtFingers)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        Finally
            ' Closing in Finally releases the connection even when the query fails.
            cnnfingers.Close()
        End Try
    End Sub

    '********************************************************************************************
    '* Fin del Proceso Principal
    '********************************************************************************************
#End Region

#Region "Catálogos"
    '********************************************************************************************
    '* Inicio Catálogos
    '********************************************************************************************
    Private Sub Exhibir_CtasAbiertas()  'Para saber si existen cajeros con la cuenta ABIERTA
        ' Unlike the catalog loaders, this one rethrows, so its caller must handle a failed load.
        ' The view keeps only rows whose aStaAbi equals "0" as formatted by PreparaStr.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0")
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch ex As Exception
            Throw

        Finally
            ' The DataSet is disposed right after filling, yet datCta and davCta still work
            ' because their rows stay in memory. SqlConnection.Dispose clears the connection
            ' string, which is why each call assigns it again before Open.
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' The loaders run one after another on the calling thread. Most of them swallow their own
    ''' errors, so one failed catalog does not stop the ones that follow.
    ''' </summary>
    Private Sub Cargar_Catalogos()
        Leer_Pos()
        Leer_DatGrl()
        Cargar_VistaPlus()
        Cargar_VistaTbt()
        Cargar_VistaTbc()
        Cargar_Tipos()
        Carga_TablasIva()
        Cargar_VistaImp()
        Cargar_VistaPep()
        Cargar_VistaEpt()
        Cargar_VistaEnrutamientos()
        Leer_Mensajes()
        Exhibe_Tpo()
    End Sub
    '****************************************************************************
    '* Carga las vistas de  la Tabla Pdv
    Private Sub Cargar_VistaPlus()
        Try
            cnnBDCat.ConnectionString = modstrcnnBDPdv
            cnnBDCat.Open()
            ' Rows are ordered by aCve. The empty Catch below hides any failure, so callers only
            ' see a view that has not changed.
            strCat = "SELECT * FROM vwPlu ORDER BY aCve"
            dapCat.SelectCommand = New SqlClient.SqlCommand(strCat, cnnBDCat)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "TabCat")
            datCat = dasCat.Tables("TabCat")
            If Not dasCat Is Nothing Then
                davCat = New DataView
                ' The table is filled as "TabCat" but read as "tabCat". DataSet table lookup falls
                ' back to a case-insensitive match when there is no exact one, so both names reach
                ' the same table.
                davCat = dasCat.Tables("tabCat").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            cnnBDCat.Close()
            cnnBDCat.Dispose()
        End Try
        ' The assignment is outside the Try, so if the load fails mdavCat keeps whatever davCat
        ' held before (an earlier load or Nothing). Most of the other loaders behave the same way.
        mdavCat = davCat
    End Sub
    '****************************************************************************
    '* Carga las vistas de  la Tabla Tbt
    Private Sub Cargar_VistaTbt()
        Try
            cnnBDTbt.ConnectionString = modstrcnnBDPdv
            cnnBDTbt.Open()
            strTbt = "SELECT * FROM vwTbt  ORDER BY aCve"
            dapTbt.SelectCommand = New SqlClient.SqlCommand(strTbt, cnnBDTbt)
            dasTbt = New DataSet
            dapTbt.Fill(dasTbt, "TabTbt")
            datTbt = dasTbt.Tables("TabTbt")
            If Not dasTbt Is Nothing Then
                davTbt = New DataView
                davTbt = dasTbt.Tables("tabTbt").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapTbt.Dispose()
            dasTbt.Dispose()
            cnnBDTbt.Close()
            cnnBDTbt.Dispose()
        End Try
        ' Same pattern for vwTbt: on failure, mdavTbt keeps the view from the previous load.
        mdavTbt = davTbt
    End Sub
    '****************************************************************************
    '* Carga las vistas de la Tabla Tab
    Private Sub Cargar_VistaTbc()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            strTab = "SELECT * FROM vwTbc  ORDER BY aCve"
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView
                davTab = dasTab.Tables("tabTab").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        ' The table named tabTab holds the rows of vwTbc, and mdavTab publishes that view.
        mdavTab = davTab
    End Sub
    '****************************************************************************
    '* Carga los Tipos de Empleado
    Private Sub Cargar_Tipos()
        Try
            ' dasTip is reused rather than recreated. Clearing it first stops a reload from
            ' appending a second copy of each row, and it is not disposed because davTip stays
            ' bound to it.
            dasTip.Clear()
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If Not dasTip Is Nothing Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
        mdavTip = davTip
    End Sub
    '******************************************************************
    '* Carga las Tablas de Iva y Servicio
    Private Sub Carga_TablasIva()
        Try
            ' VAT rates use the same clear-and-refill of a long-lived DataSet. If Fill fails, the
            ' statement setting davIva is skipped and the earlier view is republished.
            dasIva.Clear()
            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()
            strIva = "SELECT * FROM vwIva "
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDIva)
            dapIva.Fill(dasIva, "tabIva")
            davIva = New DataView
            davIva = dasIva.Tables("tabIva").DefaultView

        Catch ex As Exception

        Finally
            dapIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try
        mdavIva = davIva
    End Sub
    Private Sub Carga_TablasIeps()
        Try
            dasIeps.Clear()
            cnnBDIeps.ConnectionString = modstrcnnBDPdv
            cnnBDIeps.Open()
            ' The columns are aliased to aCve and aPor, so code that reads mdavIeps must use those
            ' names rather than the PdvIeps column names.
            strIeps = "SELECT PdvIeps_Cve AS aCve, PdvIeps_Porc AS aPor FROM PdvIeps"
            dapIeps.SelectCommand = New SqlClient.SqlCommand(strIeps, cnnBDIeps)
            dapIeps.Fill(dasIeps, "tabIeps")
            davIeps = New DataView
            davIeps = dasIeps.Tables("tabIeps").DefaultView

        Catch ex As Exception

        Finally
            dapIeps.Dispose()
            cnnBDIeps.Close()
            cnnBDIeps.Dispose()
        End Try
        mdavIeps = davIeps
    End Sub
    '****************************************************************************
    '* Carga las vistas de  la Tabla Imp
    Private Sub Cargar_VistaImp()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM vwImp "
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")
            If Not dasImp Is Nothing Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
        Try
            ' mintMaxImp is the row count of the view. If no load has ever succeeded, davImp is
            ' Nothing, the access throws, and the count falls back to 0.
            mintMaxImp = davImp.Count
        Catch ex As Exception
            mintMaxImp = 0
        End Try
        mdavImp = davImp
    End Sub
    '****************************************************************************
    '* Carga las vistas de  la Tabla Posiciones
    Private Sub Cargar_VistaPep()
        Try
            cnnBDPep.ConnectionString = modstrcnnBDPdv
            cnnBDPep.Open()
            ' Positions are filtered to this station's mPos and ordered by aCve, then aHr1.
            strPep = "SELECT * FROM vwPep WHERE aPos = " & PreparaStr(mPos) & "ORDER BY aCve, aHr1"
            dapPep.SelectCommand = New SqlClient.SqlCommand(strPep, cnnBDPep)
            dasPep = New DataSet
            dapPep.Fill(dasPep, "tabPep")
            datPep = dasPep.Tables("tabPep")
            If Not dasPep Is Nothing Then
                davPep = New DataView
                davPep = dasPep.Tables("tabPep").DefaultView
            End If
        Catch ex As Exception
            ' Unlike the other loaders, a failure here empties the table behind the earlier view
            ' and shows the message. As a result, mdavPep ends up with no rows rather than stale
            ' ones.
            If Not davPep Is Nothing Then davPep.Table.Clear()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        Finally
            dapPep.Dispose()
            dasPep.Dispose()
            cnnBDPep.Close()
            cnnBDPep.Dispose()
        End Try
        mdavPep = davPep
    End Sub

#End Region


End Class
