' The members of Form1 that 009 calls and that live in 008's forms (frmPos_MenuPrincipal,
' frmPos_Ordenar_K, frmPos_ReimprimirComandas, frmPos_CuentasCerradas, frmPos_Cuenta), written after
' them for this form: the same queries and fallbacks, with only the fields 009 uses.

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the settings, branch, company, point-of-sale and employee records into the shared m
    ''' variables, routes order lines to printers and prints them, and builds the views the bill
    ''' report reads. Each loader follows the same pattern: open a connection, read one row or fill
    ''' a DataSet, fall back field by field, then close in Finally. The bill routines Leer_Nota2,
    ''' Exhibir_Nota and Cargar_Tipos instead use connections the caller has already opened. Orders
    ''' flow through Leer_Plus, Cargar_Plus, Asignar_Imp2 (using davRef, davImp and mdavPrg) and
    ''' Enviar_Comanda. Bills flow through Leer_Nota2, Exhibir_Nota, Cargar_Nota and
    ''' Asignar_CamposNota. Scratch fields such as strPdv, cmdPdv, darPdv, intI and strImpX are
    ''' shared, so each call overwrites the values left by the previous one.
    ''' </summary>
    Dim darPdv As SqlDataReader, darCli As SqlDataReader, darEnv As SqlDataReader, darPrg As SqlDataReader
    Dim strPdv As String, strCli As String, strEnv As String, strPrg As String, strPlu As String, strImp As String
    Dim strRef As String, strTpo As String, strTip As String, strPos As String, strMsg As String, strEmp6 As String
    Dim strDesCli As String, strNomCli As String, strDomCli As String, strColCli As String, strCiuCli As String, strCpCli As String
    Dim strLin1Cli As String, strLin2Cli As String, strLin3Cli As String, strLin4Cli As String
    Dim strPF As String, strPath As String, strSft As String, strVerNum As String, strVecCmd As String
    Dim strImpX As String, strImp2 As String, strPluT As String, strModT As String, strHorNow As String, strStaEnvX As String
    ''' <summary>
    ''' intEnv and intPlu are the counters Exhibe_Comandas shows; Enviar_Comanda adds each printer's
    ''' line count to intPlu.
    ''' </summary>
    Dim intEnv As Integer, intPlu As Integer, intMax As Integer, intNumEnv As Integer, intDia As Integer, intI As Integer
    Dim intFolioCmd As Integer
    ''' <summary>
    ''' bolExistePos is set by Leer_Pos alone, so it is not disturbed by the shared bolExiste that
    ''' the other record readers reset.
    ''' </summary>
    Dim bolCmdCons As Boolean, bolExistePos As Boolean
    ''' <summary>
    ''' Connection, adapter and views used only by Exhibe_Emp.
    ''' </summary>
    Dim cnnBDEmp6 As New SqlConnection, dapEmp6 As New SqlDataAdapter, dasEmp6 As New DataSet, davEmp6 As New DataView, datEmp6 As New DataTable
    ''' <summary>
    ''' Printer names already handled in the current Enviar_Comanda pass.
    ''' </summary>
    Dim lstImp As New List(Of String)

    '---------------------------------------------------------------- frmPos_MenuPrincipal

    ''' <summary>
    ''' Loads the parameter record '0001' into the settings this server uses. Each field falls back
    ''' to its own default, and bolExiste tells whether the record was read.
    ''' </summary>
    Private Sub Leer_Prm()
        Try
            ' Defaults are set before the connection opens, so a failed open or a missing record
            ' still leaves usable values: exchange rate 1, a vector of 250 "0" flags, and branch
            ' "000".
            mdecTc = 1
            mVecPdv = StrDup(250, "0")
            mSuc = "000"
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvPrm WHERE " & _
                     "PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        mdecTc = darPdv.GetDecimal(1)   '--- Tipo de cambio para dls
                    Catch ex As Exception
                        mdecTc = 1
                    End Try
                    ' A zero rate becomes 1 because Cargar_Nota divides the bill total by mdecTc
                    ' for the dollar amount. For example, a total of 580 at rate 0 would fail
                    ' there; at rate 1 it gives 580.
                    If mdecTc = 0 Then
                        mdecTc = 1
                    End If
                    Try
                        mVecPdv = darPdv.GetString(2)   '-- Vector para el manejo de distintas personalizaciones
                    Catch ex As Exception
                        mVecPdv = StrDup(250, "0")
                    End Try
                    ' Flags in the vector are read by position with Mid. Position 1 goes to
                    ' mExhRep here. Elsewhere, position 4 chooses the folio per printer, 35 the
                    ' printer names, 45 the branch name on tickets, and 47 the printer schedule.
                    mExhRep = Mid(mVecPdv, 1, 1)
                    Try
                        mdatFecVta = darPdv.GetDateTime(21)  '-- La fecha de sistema
                    Catch ex As Exception
                        mdatFecVta = Today.Date()
                    End Try
                    Try
                        ' Columns are read by ordinal, so the positions depend on PdvPrm's column
                        ' order.
                        mSuc = darPdv.GetString(34)             '-- Sucursal
                    Catch ex As Exception
                        mSuc = "000"
                    End Try
                    Try
                        ' Branch keys are three characters. A shorter value is left-padded with
                        ' zeros, so "7" becomes "007". A value longer than 3 makes StrDup's count
                        ' negative, which throws, and the Catch resets it to "000".
                        If Len(mSuc) <> 3 Then
                            mSuc = StrDup(3 - Len(mSuc), "0") + mSuc
                        End If
                    Catch ex As Exception
                        mSuc = "000"
                    End Try
                    Try
                        mPorIva = darPdv.GetDecimal(54)  '-- Porcentaje del IVA
                    Catch ex As Exception
                        mPorIva = 16
                    End Try
                    ' bolExiste is set only after a row was actually read. Leer_Suc, Leer_DatGrl
                    ' and Leer_Emp write the same flag, so it reflects only whichever of them ran
                    ' last.
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            ' Finally runs after success and after any exception the empty Catch absorbed. The
            ' reader is closed before its connection.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Branch name for the printed tickets: cut or padded to 14 characters, then (flag 45 of
    ''' mVecPdv) shown with the version, POS and location.
    ''' </summary>
    Private Sub Leer_Suc()
        Try
            ' The names are cleared first, so a branch that is not found prints blanks rather than
            ' the previous branch's name.
            bolExiste = False
            mNomSuc = ""
            mNomSuc2 = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvSuc" _
                   + " WHERE PdvSuc_Cve = " + PreparaStr(mSuc)
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        mNomSuc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomSuc = ""
                    End Try
                    ' The name is fixed at 14 characters. "Centro" (6) gets 8 trailing spaces; a
                    ' 20-character name keeps only its first 14.
                    If Len(mNomSuc) > 14 Then
                        mNomSuc = Mid(mNomSuc, 1, 14)
                    Else
                        mNomSuc = mNomSuc + StrDup(14 - Len(mNomSuc), " ")
                    End If
                    ' mNomSuc2 keeps the plain padded name before mNomSuc is rebuilt into the
                    ' ticket header.
                    mNomSuc2 = mNomSuc
                    ' When flag 45 is not "1", 14 blanks take the name's place so both layouts
                    ' have the same width. mPos and mLoc come from Leer_Pos, which Imprimir_Notas
                    ' calls just before this routine. The version text is characters 7 to 11 of
                    ' strVerNum.
                    If Not Mid(mVecPdv, 45, 1) = "1" Then
                        mNomSuc = "v" + Mid(strVerNum, 7, 5) + "   " + StrDup(14, " ") + "P" + mPos + "  L" + mLoc
                    Else
                        mNomSuc = "v" + Mid(strVerNum, 7, 5) + "   " + mNomSuc + "  P" + mPos + "  L" + mLoc
                    End If
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Company data for the bills (PdvDat '0001'): name, address, colonia, city, RFC and
    ''' commercial name, each "" when unreadable.
    ''' </summary>
    Private Sub Leer_DatGrl()
        Try
            ' Every company field is blanked first, so a missing PdvDat record prints empty lines.
            ' Asignar_CamposNota may then replace mNomEmpCom with the point of sale's commercial
            ' name.
            mNomEmp = ""
            mDomEmp = ""
            mColEmp = ""
            mCiuEmp = ""
            mRfcEmp = ""
            mNomEmpCom = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvDat WHERE PdvDat_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows = True Then
                If darPdv.Read() = True Then
                    Try
                        mNomEmp = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmp = ""
                    End Try
                    Try
                        mDomEmp = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mDomEmp = ""
                    End Try
                    Try
                        mColEmp = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        mColEmp = ""
                    End Try
                    Try
                        mCiuEmp = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mCiuEmp = ""
                    End Try
                    Try
                        mRfcEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        mRfcEmp = ""
                    End Try
                    Try
                        mNomEmpCom = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        mNomEmpCom = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The point of sale mPos: its vector, location, commercial name, bill printer, bill format and
    ''' service type. The till's "is a tablet" stop and its buttons do not apply to this server.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            ' mTip is reset to 1 here even though Leer_CtaNota already set it from the account.
            ' Because Imprimir_Notas calls Leer_Pos afterwards, the value from this routine is the
            ' one the bill uses.
            mTip = 1
            bolExistePos = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(mPos)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' Flags in mVecPos are read by position. Position 1 makes Exhibir_davMsg
                        ' read this point of sale's messages, and position 2 makes
                        ' Asignar_CamposNota use strNomComPos as the commercial name.
                        mVecPos = darPdv.GetString(4)
                    Catch ex As Exception
                        mVecPos = ""
                    End Try
                    Try
                        mLoc = darPdv.GetString(5)
                    Catch ex As Exception
                        mLoc = ""
                    End Try
                    Try
                        strNomComPos = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try
                    Try
                        mNomImpNot = darPdv.GetString(8).Trim
                    Catch ex As Exception
                        mNomImpNot = ""
                    End Try
                    Try
                        ' "000" is the bill format used when column 9 is unreadable.
                        mForNot = darPdv.GetString(9).Trim
                    Catch ex As Exception
                        mForNot = "000"
                    End Try
                    Try
                        ' GetInt32 throws on a null or non-integer column, which gives 1. A stored
                        ' 0 is also turned into 1 on the next line, so mTip is at least 1 whenever
                        ' a row was read.
                        mTip = darPdv.GetInt32(19)
                    Catch ex As Exception
                        mTip = 1
                    End Try
                    If mTip = 0 Then mTip = 1
                    bolExistePos = True
                End If
            End If
        Catch exc As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The employee mEmp: long and short names, each "" when not found.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            mNomEmpL = ""
            mNomEmpC = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' mEmp is the queued bill's aEmp. Imprimir_Notas then joins mEmp and mNomEmpL into
            ' mAbrNom.
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows = True Then
                If darPdv.Read() = True Then
                    Try
                        mNomEmpL = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every row of vwPos into davPos, with datPos holding the same table. Disposing the
    ''' DataSet in Finally leaves the filled table and its view in use.
    ''' </summary>
    Private Sub Cargar_Pos()
        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub

    '****************************************************************************
    '* Carga las vistas de  la Tabla Imp
    Private Sub Cargar_VistaImp()
        ' Loads the printer list from vwImp. Enviar_Comanda walks it by index, and
        ' ReAsignar_Impresoras reads it through mdavImp.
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
            ' If the fill failed and davImp was never set, Count throws and mintMaxImp becomes 0,
            ' so Enviar_Comanda's printer loop does not run.
            mintMaxImp = davImp.Count
        Catch ex As Exception
            mintMaxImp = 0
        End Try
        ' mdavImp refers to the same view as davImp; no copy is made.
        mdavImp = davImp
    End Sub

    ''' <summary>
    ''' PLU-to-printer routes of every point of sale; Enviar_comandas filters them by the order's
    ''' aPos (the till loads only its own).
    ''' </summary>
    Private Sub Cargar_VistaEnrutamientos()
        Try
            ' Clearing dasRef lets a reload replace the previous routes instead of appending to
            ' them.
            dasRef.Clear()
            cnnBDRef.ConnectionString = modstrcnnBDPdv
            cnnBDRef.Open()
            strRef = "SELECT * FROM vwRef"
            dapRef.SelectCommand = New SqlClient.SqlCommand(strRef, cnnBDRef)
            dapRef.Fill(dasRef, "tabRef")
            davRef = New DataView
            davRef = dasRef.Tables("tabRef").DefaultView
        Catch ex As Exception
        Finally
            dapRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
        ' mdavRef and davRef share one view. Any RowFilter Enviar_comandas applies by aPos is
        ' therefore seen through both.
        mdavRef = davRef
    End Sub

    ''' <summary>
    ''' Today's printer schedule for mPos. Enviar_comandas keeps cnnBDPrg open for Leer_NumImp, so
    ''' this one reads on its own connection.
    ''' </summary>
    Private Sub Cargar_VistaPrg()
        ' DayOfWeek counts from Sunday = 0, so here Monday is 0, Saturday 5 and Sunday -1.
        ' vwPrgImp's aDia has to use the same numbering.
        intDia = Now.DayOfWeek - 1
        Dim cnnPrg As New SqlConnection
        Try
            cnnPrg.ConnectionString = modstrcnnBDPdv
            cnnPrg.Open()
            strPrg = "SELECT * FROM vwPrgImp WHERE " _
                & "aPos = @aPos" _
                & " AND aDia = " & PreparaStr(intDia.ToString) _
                & " ORDER BY aImp1, aHor"
            dapPrg.SelectCommand = New SqlCommand(strPrg, cnnPrg)
            ' A null mPos is sent as an empty string, since AddWithValue cannot bind Nothing.
            dapPrg.SelectCommand.Parameters.AddWithValue("@aPos", If(mPos, ""))
            dasPrg = New DataSet
            dapPrg.Fill(dasPrg, "tabPrg")
            datPrg = dasPrg.Tables("tabPrg")
            If dasPrg IsNot Nothing Then
                davPrg = New DataView
                davPrg = dasPrg.Tables("tabPrg").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapPrg.Dispose()
            dasPrg.Dispose()
            cnnPrg.Close()
            cnnPrg.Dispose()
        End Try
        mdavPrg = davPrg
    End Sub

    '****************************************************************************
    '* Carga los Tipos de Empleado
    Private Sub Cargar_Tipos()
        ' There is no Open or Close here because the query runs on cnnBDTip, which Imprimir_Notas
        ' opens for its whole loop. A failure leaves davTip as it was.
        Try
            ' On the bill printers' open cnnBDTip.
            dasTip.Clear()
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If Not dasTip Is Nothing Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If
        Catch ex As Exception
        End Try
        mdavTip = davTip
    End Sub

    ''' <summary>
    ''' Fills the combo with exactly five entries: the aDes of the first five type rows, with a
    ''' blank entry for any that are missing. This keeps combo index n matched to row n.
    ''' </summary>
    Private Sub Cargar_VistaTipos()
        cmbTipo.Items.Clear()
        For intI = 1 To 5
            Try
                cmbTipo.Items.Add(davTip(intI - 1)("aDes"))
            Catch ex As Exception
                cmbTipo.Items.Add("")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Loads every vwTpo row into davTpo; mdavTpo then shares that view.
    ''' </summary>
    Private Sub Exhibe_Tpo()
        Try
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlClient.SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")
            If Not dasTpo Is Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If
        Catch eErr As Exception
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
        mdavTpo = davTpo
    End Sub

    ''' <summary>
    ''' Loads the employees whose aAut is "6" into davEmp6.
    ''' </summary>
    Private Sub Exhibe_Emp()
        Try
            cnnBDEmp6.ConnectionString = modstrcnnBDPdv
            cnnBDEmp6.Open()
            strEmp6 = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr("6")
            dapEmp6.SelectCommand = New SqlCommand(strEmp6, cnnBDEmp6)
            dasEmp6 = New DataSet
            dapEmp6.Fill(dasEmp6, "tabEmp6")
            datEmp6 = dasEmp6.Tables("tabEmp6")
            If Not (dasEmp6 Is Nothing) Then
                davEmp6 = New DataView
                davEmp6 = dasEmp6.Tables("tabEmp6").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapEmp6.Dispose()
            dasEmp6.Dispose()
            cnnBDEmp6.Close()
            cnnBDEmp6.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The client-data view (one column aDes) the tickets print under the header; empty here, filled
    ''' per order by Cargar_DatosCliente. Built as frmPos_Ordenar_K builds mdatCli: the till's
    ''' vwCliGrl query for aDes 'xxx' gives the same empty one-column table.
    ''' </summary>
    Private Sub Leer_CliGrl()
        Try
            ' A new table is built on every call, so the previous bill's client lines do not carry
            ' over. Asignar_CamposNota relies on that when it tests davCli.Count = 0.
            Dim dtbCli As New DataTable("TabCli")
            Dim dcConcepto As New DataColumn("aDes", Type.GetType("System.String"))
            dtbCli.Columns.Add(dcConcepto)
            davCli = dtbCli.DefaultView
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the document folders under the current drive ("\SierraDocs\..."): bills PDFs by
    ''' year, reports and the logs Grabar_ErrLog writes to.
    ''' </summary>
    Private Sub Verifica_CarpetasPdv()
        ' Parents are listed before children. The year folder takes the current year, so a new one
        ' appears the first time this runs in a new year.
        For Each strPath In New String() {"\SierraDocs", "\SierraDocs\Pdv", "\SierraDocs\Pdv\Pdf", "\SierraDocs\Pdv\Pdf\Notas",
                                          "\SierraDocs\Pdv\Pdf\Notas\" & Now.Year.ToString, "\SierraDocs\Pdv\Pdf\Reps",
                                          "\SierraDocs\Bitacoras", "\SierraDocs\Bitacoras\Pdv"}
            ' Mid(CurDir(), 1, 2) is the drive of the current folder, such as "C:", so every
            ' folder sits at that drive's root.
            If Not IO.Directory.Exists(Mid(CurDir(), 1, 2) & strPath) Then
                Try
                    IO.Directory.CreateDirectory(Mid(CurDir(), 1, 2) & strPath)
                Catch pmError As Exception
                End Try
            End If
        Next
        ' mPathPdf is the root PDF folder; the Notas and Reps subfolders hang off it.
        mPathPdf = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\"
    End Sub

    ''' <summary>
    ''' Deletes the *.rpt files in the user's temp folder. Any file that cannot be deleted, for
    ''' instance one in use, is skipped without notice.
    ''' </summary>
    Private Sub Borrar_Archivos_Temp()
        Dim strRut As String
        Dim dirInfo As System.IO.DirectoryInfo
        Dim FilInfo As System.IO.FileInfo
        ' borrar los archivos
        strRut = My.Computer.FileSystem.SpecialDirectories.Temp
        dirInfo = New System.IO.DirectoryInfo(strRut)
        For Each FilInfo In dirInfo.GetFiles("*.rpt")
            Try
                FilInfo.Delete()
            Catch ex As Exception
            End Try
        Next FilInfo
    End Sub

    ''' <summary>
    ''' Appends one line to the log: a timestamp with the month abbreviation in upper case, then
    ''' strMsgLog, which each caller sets first. If the folder is missing the open fails and the
    ''' message is dropped.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim objEscribir As StreamWriter = Nothing
        Try
            objEscribir = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ImpPdv.log", True)
            objEscribir.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            objEscribir.Close()
        Catch ex As Exception
            If objEscribir IsNot Nothing Then objEscribir.Dispose()
        End Try
    End Sub

    '---------------------------------------------------------------- frmPos_Ordenar_K

    Private Sub Genera_Folio()
        Try
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            ' ExecuteScalar returns an Object that is converted to Integer on assignment. A
            ' Nothing result gives 0, while a DBNull throws, leaving intFolio unchanged.
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDFol)
            ' This runs whatever query is in strFol. On failure intFolio keeps its previous value.
            intFolio = cmdFol.ExecuteScalar
        Catch ex As Exception
        Finally
            cmdFol.Dispose()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gives each line of davCdx its printers from the routes in davRef (already filtered to the
    ''' order's aPos). Modifier lines take the printers of the main line above them.
    ''' </summary>
    Private Sub Asignar_Imp2()
        ' strImpX and strImp2 carry over from row to row. A modifier line (aMod not "0") takes the
        ' printers of the last main line above it, and a modifier in the first row gets "".
        strImpX = ""
        strImp2 = ""
        For int2 = 0 To davCdx.Count - 1
            Try
                strPluT = davCdx(int2).Item("aPlu")
            Catch ex As Exception
                strPluT = ""
            End Try
            Try
                strModT = davCdx(int2).Item("aMod")
            Catch ex As Exception
                strModT = ""
            End Try
            If strModT = "0" Then
                For intJ = 0 To davRef.Count - 1
                    ' The first route whose aPlu matches wins, because the Exit For further down
                    ' ends the search.
                    If strPluT = davRef.Item(intJ).Item("aPlu") Then
                        Try
                            strImpX = davRef.Item(intJ).Item("aImp")
                        Catch ex As Exception
                            strImpX = ""
                        End Try
                        Try
                            strImp2 = davRef.Item(intJ).Item("aImp2")
                        Catch ex As Exception
                            strImp2 = ""
                        End Try
                        ' Asignar formato de impresoras matricial.
                        If Mid(mVecPdv, 47, 1) = "1" Then
                            ReAsignar_Impresoras()
                        End If
                        davCdx(int2).Item("aImp") = strImpX
                        davCdx(int2).Item("aImp2") = strImp2
                        ' Asignar Nombre de Impresoras
                        If Mid(mVecPdv, 35, 1) = "1" Then
                            For intImp = 0 To davImp.Count - 1
                                If strImpX = davImp.Item(intImp).Item("aCve") Then
                                    strImpX = davImp.Item(intImp).Item("aAlt")
                                    Exit For
                                End If
                            Next
                            For intImp = 0 To davImp.Count - 1
                                If strImp2 = davImp.Item(intImp).Item("aCve") Then
                                    strImp2 = davImp.Item(intImp).Item("aAlt")
                                    Exit For
                                End If
                            Next
                            davCdx(int2).Item("aImp") = strImpX
                            davCdx(int2).Item("aImp2") = strImp2
                        End If
                        Exit For
                    End If
                Next
            Else
                davCdx(int2).Item("aImp") = strImpX
                davCdx(int2).Item("aImp2") = strImp2
            End If
        Next
    End Sub

    Private Sub ReAsignar_Impresoras()
        ' The day is recomputed here, but mdavPrg already holds only today's rows, as filtered in
        ' Cargar_VistaPrg.
        intDia = Now.DayOfWeek - 1
        ' "HH:mm" is zero-padded 24-hour time, so comparing it as a string orders times correctly:
        ' "14:20" >= "08:00" is true, and "07:55" >= "08:00" is false.
        strHorNow = Format(Now, "HH:mm").ToString
        For intJ = 0 To mdavImp.Count - 1
            For intI = 0 To mdavPrg.Count - 1
                ' Only schedule rows whose aImp1 is a printer listed in mdavImp are considered.
                If mdavImp.Item(intJ).Item("aCve") = mdavPrg.Item(intI).Item("aImp1") Then
                    If strHorNow >= mdavPrg.Item(intI).Item("aHor") Then
                        ' Example at 14:20, where printer "01" has rows 08:00→"02" and 14:00→"03".
                        ' The 08:00 row sets strImpX to "02", after which the 14:00 row no longer
                        ' matches "01", so the result is "02".
                        If strImpX = mdavPrg.Item(intI).Item("aImp1") Then
                            strImpX = mdavPrg.Item(intI).Item("aImp2")
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Prints the lines of davCdx (one pass: voids when strVodX = "V", else the new lines) on each
    ''' printer they are routed to, like the till's Imprimir_Comanda: a folio per printer (flag 4 of
    ''' mVecPdv "0") or the account's (else); an electronic display printer (type 1) gets the order
    ''' in PdvCmc/PdvCmx and prints only when flag 4 of its vector is "1".
    ''' </summary>
    Private Sub Enviar_Comanda()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' modRep is set to 2 before the print form opens.
        modRep = 2
        Calcular_EnvCta()
        ' lstImp ensures that several vwImp rows with the same aAlt produce one folio and one
        ' ticket, not several.
        lstImp.Clear()
        For intI = 1 To mintMaxImp
            Try
                mImp = davImp(intI - 1)("aAlt")
            Catch ex As Exception
                mImp = ""
            End Try
            If lstImp.Contains(mImp) Then
                Continue For
            End If
            lstImp.Add(mImp)
            ' The filter is cleared before a new one is set, so each printer's filter starts from
            ' all lines.
            davCdx.RowFilter = ""
            ' Keeps only the lines routed to this printer through aImp, and leaves out PLU 88992.
            ' Lines routed only through aImp2 do not match this filter.
            davCdx.RowFilter = "aPlu <> " & PreparaStr("88992") & " AND aImp = " & PreparaStr(mImp)
            If davCdx.Count > 0 Then
                ' Flag 4 "0" draws a folio per printer from sp_FolioImp. Any other value reuses
                ' strEnvCta for every printer of the order.
                Select Case Mid(mVecPdv, 4, 1)
                    Case "0"        'Cambio de folio por impresora
                        strFol = "EXEC dbo.sp_FolioImp " & PreparaStr(mImp)
                        Genera_Folio()
                        Try
                            ' The folio is padded to three digits: 7 becomes "007", while 1234
                            ' stays "1234".
                            mstrEnv = intFolio.ToString.Trim.PadLeft(3, "0"c)
                        Catch ex As Exception
                            mstrEnv = ""
                        End Try
                    Case Else       'Mismo folio
                        mstrEnv = strEnvCta
                End Select
                Leer_Impresora()
                ' A printer of type 1 first has the order recorded by
                ' Verificar_ComandaElectronica. It also gets a paper ticket only when position 4
                ' of strVecImp is "1". Other types print directly.
                If intTipImp = 1 Then
                    Verificar_ComandaElectronica()
                    If Mid(strVecImp, 4, 1) = "1" Then
                        Imprime_Comanda()
                    End If
                Else
                    Imprime_Comanda()
                End If
                ' Lines are counted once per printer they print on, and the label is refreshed
                ' right away.
                intPlu = intPlu + davCdx.Count
                lblPlu.Text = intPlu.ToString
            End If
        Next
        ' Clearing the filter gives the caller back every line of the order.
        davCdx.RowFilter = ""
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Imprime_Comanda()
        ' frmImp_ImpComanda prints modDataView (detail) and modDataViewCli (header).
        modDataView = davCdx
        ' mMsgKon and mintComp are reset on every ticket so one ticket's values do not reach the
        ' next.
        mMsgKon = ""
        ' A void pass prints the cancellation banner; a new-lines pass prints none.
        mMsgDup = If(strVodX = "V", "__ C A N C E L A D O __", "")
        mintComp = 0
        Dim x As New frmImp_ImpComanda
        ' ShowDialog blocks until the print form closes. Only then are its strMsgErr and the next
        ' printer handled.
        x.ShowDialog()
        ' The order is already marked sent: a ticket the printer refused is logged, not lost unseen.
        If x.strMsgErr <> "" Then
            strMsgLog = "ERROR al imprimir comanda - " & mCta.Trim & " - " & mNomImpCom & " - " & x.strMsgErr
            Grabar_ErrLog()
        End If
        x.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the order's lines (strPlu, on PdvCdxTab/PdvPlu) into davPlu.
    ''' </summary>
    Private Sub Leer_Plus()
        Try
            ' Clearing dasPlu first means that after an earlier successful read, a failed read
            ' leaves davPlu empty rather than holding the last order's lines.
            dasPlu.Clear()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.Fill(dasPlu, "tabPlu")
            davPlu = New DataView
            davPlu = dasPlu.Tables("tabPlu").DefaultView
        Catch ex As Exception
            strMsgLog = "ERROR Leer_Plus - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the lines read into davPlu to the ticket view davCdx, with the columns the ticket and
    ''' the routing use: aCan2 the quantity shown, aImp/aImp2 the printers (set by Asignar_Imp2).
    ''' </summary>
    Private Sub Cargar_Plus()
        ' A new table is built for each order. The text columns are String and the quantities
        ' Decimal, so the ticket view does not depend on the source types.
        Dim datTab As New DataTable("tabCdx")
        For Each strCol In New String() {"aCve", "aPlu", "aNomL", "aNomC", "aMod", "aVod", "aNot", "aImp", "aImp2"}
            datTab.Columns.Add(strCol, GetType(String))
        Next
        datTab.Columns.Add("aCan", GetType(Decimal))
        datTab.Columns.Add("aCan2", GetType(Decimal))
        For intI = 0 To davPlu.Count - 1
            Dim drw As DataRow = datTab.NewRow
            For Each strCol In New String() {"aCve", "aPlu", "aNomL", "aNomC", "aMod", "aVod", "aNot"}
                Try
                    drw(strCol) = davPlu(intI)(strCol).ToString.Trim
                Catch ex As Exception
                    drw(strCol) = ""
                End Try
            Next
            Try
                ' A missing or unreadable aCan becomes 0.
                drw("aCan") = davPlu(intI)("aCan")
            Catch ex As Exception
                drw("aCan") = 0
            End Try
            ' aCan2 starts equal to aCan; it is the quantity the ticket shows.
            drw("aCan2") = drw("aCan")
            ' Printers start empty until Asignar_Imp2 fills them from the routes.
            drw("aImp") = ""
            drw("aImp2") = ""
            datTab.Rows.Add(drw)
        Next
        davCdx = datTab.DefaultView
    End Sub

    '---------------------------------------------------------------- frmPos_ReimprimirComandas / frmPos_CuentasCerradas

    ''' <summary>
    ''' The lines of the bill (strNot, on vwCdx) into davNot, and mdecPlus, the sum of their
    ''' quantities. The bill printers open cnnBDNot for their whole loop.
    ''' </summary>
    Private Sub Leer_Nota2()
        Try
            ' There is no Open or Close here: cnnBDNot is opened by Imprimir_Notas for all the
            ' bills in the queue.
            dasNot.Clear()
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView
        Catch ex As Exception
            strMsgLog = "ERROR Leer_Nota2 - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapNot.Dispose()
        End Try
        ' The line quantities are summed into mdecPlus, skipping any value that does not convert.
        ' For example, 2, 1 and 0.5 give 3.5.
        mdecPlus = 0
        For intI = 0 To davNot.Count - 1
            Try
                mdecPlus += CDec(davNot.Item(intI).Item("aCan"))                                '--- plus
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The empty bill view (strCdx, on vwNot) that Cargar_Nota fills, on the bill printers' open
    ''' cnnBDCdx.
    ''' </summary>
    Private Sub Exhibir_Nota()
        Try
            ' The caller's strCdx gives vwNot's column layout. Cargar_Nota then adds rows to this
            ' table, so a fresh fill is needed for each bill.
            dasCdx.Clear()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_VistaNota()
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("sierr")
        Exhibir_Nota()
    End Sub

    ''' <summary>
    ''' Moves the lines read (davNot, vwCdx) into the bill view davCdx (vwNot), column by column
    ''' where both have it, with the names and amounts the bill shows (aNomL/aNomC from the PLU,
    ''' aExt = quantity x unit price, aCan2/aUni2/aExt2 as text), and totals the bill: subtotal,
    ''' tax (aIvaCalc), total, the amount in words and the dollar amount.
    ''' </summary>
    Private Sub Cargar_Nota()
        ' Rows go into davCdx's own table, so the bill view and the report's modDataView show the
        ' added lines.
        Dim datTab As DataTable = davCdx.Table
        Dim decSub As Decimal = 0, decIva As Decimal = 0
        For intI = 0 To davNot.Count - 1
            Dim drw As DataRow = datTab.NewRow
            ' Values are copied by column name only where the bill table has that column. A value
            ' the column cannot take is skipped and stays empty.
            For Each col As DataColumn In davNot.Table.Columns
                If datTab.Columns.Contains(col.ColumnName) Then
                    Try
                        drw(col.ColumnName) = davNot(intI)(col.ColumnName)
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' A quantity or price that cannot be read stays 0, so that line adds nothing to the
            ' subtotal.
            Dim decCan As Decimal = 0, decUni As Decimal = 0
            Try
                decCan = davNot(intI)("aCan")
            Catch ex As Exception
            End Try
            Try
                decUni = davNot(intI)("aUni")
            Catch ex As Exception
            End Try
            Try
                ' Tax is the sum of each line's aIvaCalc. It is not recomputed from mPorIva.
                decIva += CDec(davNot(intI)("aIvaCalc"))
            Catch ex As Exception
            End Try
            ' The PLU names aNomPluL and aNomPluC replace whatever aNomL and aNomC were copied
            ' above.
            For Each par In New String()() {New String() {"aNomL", "aNomPluL"}, New String() {"aNomC", "aNomPluC"}}
                Try
                    drw(par(0)) = davNot(intI)(par(1)).ToString.Trim
                Catch ex As Exception
                End Try
            Next
            Try
                ' For example, quantity 3 at 45.50 gives aExt 136.5, aCan2 "3", aUni2 "45.50" and
                ' aExt2 "136.50".
                drw("aExt") = decCan * decUni
                drw("aCan2") = Format(decCan, "##0")
                drw("aUni2") = Format(decUni, "##0.00")
                drw("aExt2") = Format(decCan * decUni, "##0.00")
            Catch ex As Exception
            End Try
            decSub += decCan * decUni
            datTab.Rows.Add(drw)
        Next
        mdecSub = decSub
        mdecIva = decIva
        ' decTotTot is subtotal plus tax without the tip, and the amount in words is built from
        ' it. For example, 500 + 80 gives 580 in words.
        decTotTot = mdecSub + mdecIva
        Convertir_ImporteAtexto()
        ' The tip mdecPro, set by Leer_CtaNota, is added after the words, so the total and the
        ' dollar amount include it but the words do not.
        mdecTot = decTotTot + mdecPro
        Try
            ' For example, a total of 580 at a rate of 20 gives 29.00. If the division fails, the
            ' dollar amount is 0.
            mDecDlls = Math.Round(mdecTot / mdecTc, 2)
        Catch ex As Exception
            mDecDlls = 0
        End Try
    End Sub

    Private Sub Convertir_ImporteAtexto()
        ' The class converts decTotTot in currency "P" and returns the text in Clase_StrImporte,
        ' which is cleared before the call.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        ' The suffix is added to whatever text the class returned.
        modImpTxt = modImpTxt & " M.N.)"
    End Sub

    ''' <summary>
    ''' The till's list of closed accounts (vwCta aStaAbi '1') feeds its grid; this server has no such
    ''' grid, so, as the caller in Imprimir_NotaCobro notes, nothing is loaded here.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
    End Sub

    ''' <summary>
    ''' Hands the bill's views to frmImp_ImpNotaCobro2: detail, payments, messages, discounts,
    ''' classification, client lines, tip, certificate and points balances, suggested tip and tax.
    ''' The views this server has no data for are empty tables with the column the report reads.
    ''' </summary>
    Private Sub Asignar_CamposNota()
        ' Leer_DatGrl runs first, so flag 2 of mVecPos can replace its commercial name with the
        ' one Leer_Pos read for this point of sale.
        Leer_DatGrl()
        If Mid(mVecPos, 2, 1) = "1" Then
            mNomEmpCom = strNomComPos
        End If
        modDataView = davCdx
        modDataView2 = VistaVacia("tabPag", "aDes")
        Exhibir_davMsg()
        modDataViewMsg = davMsg
        modDataViewDsc = VistaVacia("tabDsc", "aDes")
        modDataViewCla = VistaVacia("tabCla", "aDes")
        ' Leer_CliGrl resets davCli to an empty view. Leer_Cliente runs only for a bill with a
        ' client, and if davCli is still empty after that, Cargar_DatosCliente is called.
        Leer_CliGrl()
        If mCli <> "" Then
            Leer_Cliente()
        End If
        If davCli.Count = 0 Then
            Cargar_DatosCliente()
        End If
        modDataViewCli = davCli
        modDataViewTcr = VistaVacia("tabTcr", "aDes")
        modDataViewPro = VistaVacia("tabPro", "aDes")
        modDataViewSalCer = VistaVacia("tabSalCer", "aDes")
        modDataViewSalPun = VistaVacia("tabSalPun", "aDes")
        modDataViewProSug = VistaVacia("tabProSug", "aDes")
        modDataViewIva = VistaVacia("tabIva", "aDes")
        ' Certificate and points are blanked on every bill so a previous bill's values do not
        ' print.
        mCertificado = ""
        mPuntos = ""
    End Sub

    ''' <summary>
    ''' Each call builds a new one-column String table, so the report finds the column it binds to
    ''' and no two views share rows.
    ''' </summary>
    Private Function VistaVacia(strTabla As String, strCol As String) As DataView
        Dim datTab As New DataTable(strTabla)
        datTab.Columns.Add(strCol, GetType(String))
        Return datTab.DefaultView
    End Function

    Private Sub Exhibir_davMsg()
        Try
            dasMsg.Clear()
            cnnBDMsg2.ConnectionString = modstrcnnBDPdv
            cnnBDMsg2.Open()
            ' Flag 1 of mVecPos "1" reads this point of sale's messages through @Pos. Otherwise
            ' the messages stored under point of sale "00" are used.
            Select Case Mid(mVecPos, 1, 1)
                Case "1" : strMsg = "SELECT * FROM vwMsg WHERE aPos = @Pos"
                Case Else : strMsg = "SELECT * FROM vwMsg WHERE aPos = " & PreparaStr("00")
            End Select
            dapMsg.SelectCommand = New SqlCommand(strMsg, cnnBDMsg2)
            dapMsg.SelectCommand.Parameters.AddWithValue("@Pos", If(mPos, ""))
            dapMsg.Fill(dasMsg, "tabMsg")
            davMsg = New DataView
            davMsg = dasMsg.Tables("tabMsg").DefaultView
        Catch ex As Exception
            ' On failure the report still gets a view with the aDes column, just with no rows.
            davMsg = VistaVacia("tabMsg", "aDes")
        Finally
            dapMsg.Dispose()
            cnnBDMsg2.Close()
            cnnBDMsg2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The message read opens and closes its own connection, so it does not disturb the connections
    ''' Imprimir_Notas keeps open during its loop.
    ''' </summary>
    Dim cnnBDMsg2 As New SqlConnection
    ''' <summary>
    ''' Subtotal plus tax before the tip. Cargar_Nota sets it, and Convertir_ImporteAtexto turns it
    ''' into words.
    ''' </summary>
    Dim decTotTot As Decimal

End Class
