' Builds grouped summary reports from the PdvCdx and PdvPlu tables and shows each one in
' frmPos_ImpReportes, with small helpers that read or update other tables. Each Rep_ method sets
' modRep and mtipRep and puts its SQL into strCdx. It then calls Exhibe_Ctas and a grid loader,
' trims davCdx with row filters and post-processing, and passes davCdx through modDataView before
' opening the report form modally. The helpers share this pattern: a class-level SQL string
' (strForPag, strEys, strDatos, strGpo) must be set before the helper is called, because each
' helper reads only that field. Each helper opens its own connection, runs the SQL and closes it
' in Finally.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmPos_ReportesPos

    Inherits System.Windows.Forms.Form


    ' objetos para base de datos
    'objetos para cargar informacion en cuadricula

    ' variables de tipo string

    'variables para Grupo

    'variables para Cajero

    'variables para forma de pago
    ' objetos para base de datos

    ' variables de tipo string

    ' variables de tipo obejto
    ' variables de tipo entero
    ' variables de tipo numerico
    ' variables de tipo String
    ' variables de tipo booleana

    Private Sub Leer_ForPag()
        ' Runs whatever SQL is in strForPag, so that field must be set beforehand. On an exception
        ' the message is shown and davForPag keeps whatever view it held before.
        Try

            ' Clearing first stops a repeated call from adding rows to those already in the table.
            dasForPag.Clear()
            cnnBDForPag.ConnectionString = modstrcnnBDPdv
            cnnBDForPag.Open()
            dapForPag.SelectCommand = New SqlCommand(strForPag, cnnBDForPag)
            dapForPag.Fill(dasForPag, "tabForPag")
            davForPag = dasForPag.Tables("tabForPag").DefaultView
            If dasForPag Is Nothing Then
                ' si esta vacia la tabla 
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)

        Finally
            ' These disposals run on success and on failure, so each call leaves no connection
            ' open.
            dapForPag.Dispose()
            cnnBDForPag.Close()
            cnnBDForPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same read pattern as Leer_ForPag, driven by strEys and exposing the rows as davEys.
    ''' </summary>
    Private Sub Leer_Eys()
        Try

            dasEys.Clear()
            cnnBDEys.ConnectionString = modstrcnnBDPdv
            cnnBDEys.Open()
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDEys)
            dapEys.Fill(dasEys, "tabEys")
            davEys = dasEys.Tables("tabEys").DefaultView
            If dasEys Is Nothing Then
                ' si esta vacia la tabla 
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)
        Finally
            dapEys.Dispose()
            cnnBDEys.Close()
            cnnBDEys.Dispose()
        End Try
    End Sub

    Private Sub Actualizar_Eys()

        ' Marks the PdvEys row whose PdvEys_Con equals intCon with the exit date, hour, position
        ' and worker values from strFechaG, strHor, mPos and strTrab, and sets its status to "1".
        ' This overwrites strEys, which Leer_Eys also reads.
        strEys = "UPDATE PdvEys SET PdvEys_FecS = " + PreparaStr(strFechaG) + " " + _
                 ",PdvEys_HorS = " + PreparaStr(strHor) + " " + _
                 ",PdvEys_PosS = " + PreparaStr(mPos) + " " + _
                 ",PdvEys_Trab = " + PreparaStr(strTrab) + " " + _
                 ",PdvEys_Sta = " + PreparaStr("1") + " " + _
                 "WHERE PdvEys_Con = " + PreparaStr(CStr(intCon))
        ' The statement is executed through Actualiza_datos, which reads strDatos. The adapter's
        ' UpdateCommand is only assigned here.
        dapEys.UpdateCommand = New SqlCommand(strEys, cnnBDEys)
        strDatos = strEys
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Loads into mFecSal the latest PdvEys_FecS recorded for cashier key mCaj.
    ''' </summary>
    Private Sub Fecha_Salida()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' Open sits outside the Try, so a connection failure reaches the caller instead of being
        ' caught.
        cnnBDSum.Open()
        strSum = "SELECT MAX(PdvEys_FecS) FROM PdvEys WHERE PdvEys_Cve = " + PreparaStr(mCaj)
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' With no matching rows, MAX returns NULL, CDate throws, and mFecSal falls back to the
            ' current time.
            mFecSal = CDate(cmdSum.ExecuteScalar())
        Catch ex As Exception
            mFecSal = Now
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Executes strDatos as a non-query on its own connection. Errors are only shown in a message
    ''' box and are not rethrown, so callers cannot tell whether the statement succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    Private Sub Rep_01()
        modRep = 11
        mtipRep = 1
        ' Groups by the first character of the PLU key. For example, key "12345" falls under "1"
        ' here, "12" in Rep_02 and "123" in Rep_03. Keys whose first two characters compare as a
        ' string at or above "88", rows with Vod 'V' and rows with Fwd 'f' are excluded. Only PLUs
        ' with '0' at position 47 of PdvPlu_Vec are kept. aDes and aPor are constant placeholders
        ' in the query.
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " + _
               "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))  AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) GROUP BY " + _
               "SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0')ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_Grid()
        ' Hides groups whose summed quantity is zero or negative.
        davCdx.RowFilter = "aCan > 0"
        Verificar_ImporteCero()
        ' The report form receives its rows through modDataView, so this must be assigned before
        ' ShowDialog.
        modDataView = davCdx

        Dim frmImp As frmPos_ImpReportes
        frmImp = New frmPos_ImpReportes
        frmImp.ShowDialog()
        frmImp.Dispose()

    End Sub
    Private Sub Rep_02()
        modRep = 11
        mtipRep = 2
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " + _
               "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))  AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) GROUP BY " + _
               "SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0')ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_Grid()
        davCdx.RowFilter = "aCan > 0"
        Verificar_ImporteCero()
        modDataView = davCdx

        Dim frmImp As frmPos_ImpReportes
        frmImp = New frmPos_ImpReportes
        ' When mCorteGte is 1, the report form opens minimized. Rep_01 and Rep_05 open it normally
        ' whatever mCorteGte holds.
        If mCorteGte = 1 Then
            frmImp.WindowState = FormWindowState.Minimized
        End If
        frmImp.ShowDialog()
        frmImp.Dispose()


    End Sub
    Private Sub Rep_03()
        modRep = 11
        mtipRep = 3
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 3) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " + _
            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))  AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) GROUP BY " + _
               "SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 3), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(dbo.PdvPlu.PdvPlu_Vec, 47, 1) = '0')ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_Grid()
        davCdx.RowFilter = "aCan > 0"
        Verificar_ImporteCero()
        modDataView = davCdx

        Dim frmImp As frmPos_ImpReportes
        frmImp = New frmPos_ImpReportes
        If mCorteGte = 1 Then
            frmImp.WindowState = FormWindowState.Minimized
        End If
        frmImp.ShowDialog()
        frmImp.Dispose()
    End Sub
    Private Sub Rep_04()
        modRep = 11
        mtipRep = 9
        ' Rep_04 and Rep_05 read prepared views (vwHor, vwTip), each with its own grid loader.
        ' Neither sets a RowFilter here.
        strCdx = "SELECT * FROM vwHor "
        Exhibe_Ctas()
        Cargar_GridHora()
        Verificar_ImporteCero()
        modDataView = davCdx

        Dim frmImp As frmPos_ImpReportes
        frmImp = New frmPos_ImpReportes
        If mCorteGte = 1 Then
            frmImp.WindowState = FormWindowState.Minimized
        End If
        frmImp.ShowDialog()
        frmImp.Dispose()
    End Sub
    Private Sub Rep_05()
        modRep = 11
        mtipRep = 7
        strCdx = "SELECT * FROM vwTip "
        Exhibe_Ctas()
        Cargar_GridTipo()
        Verificar_ImporteCero()
        modDataView = davCdx

        Dim frmImp As frmPos_ImpReportes
        frmImp = New frmPos_ImpReportes
        frmImp.ShowDialog()
        frmImp.Dispose()
    End Sub

    Private Sub Rep_06()
        Dim frmAsignarGpo As frmPos_AsignarRepPlu
        frmAsignarGpo = New frmPos_AsignarRepPlu
        frmAsignarGpo.ShowDialog()
        frmAsignarGpo.Dispose()
        ' mOpc is read after the assignment dialog closes. 0 does nothing, 1 reports all PLUs by
        ' 5-character key, 2 reports only the PLUs that belong to a group, and 3 reports sales
        ' from the positions linked to a group.
        Select Case mOpc
            Case 0
                'salir del procedimeinto
            Case 1
                modRep = 11
                mtipRep = 4

                ' Same exclusions as Rep_01, but grouped by the first five characters together
                ' with the PLU vector and names, so the rows carry aVec, aNomL and aNomC for
                ' Reasignar_NombreLargo.
                strCdx = "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) " + _
                         "AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " + _
                         "FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " + _
                         "WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " + _
                         "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " + _
                         "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"

                Exhibe_Ctas()
                Cargar_Grid()
                davCdx.RowFilter = "aCan > 0"
                Reasignar_NombreLargo()
                Verificar_ImporteCero()
                modDataView = davCdx

                Dim frmImp As frmPos_ImpReportes
                frmImp = New frmPos_ImpReportes
                frmImp.ShowDialog()
                frmImp.Dispose()
            Case 2
                ' mCaj is cleared first so that an empty value after the dialog closes means no
                ' key was entered. The other globals are reset to fixed values before the dialog
                ' is shown.
                mCaj = ""
                mSta = 10
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim frmAsignarGrupo As frmPos_AsignarCajero
                frmAsignarGrupo = New frmPos_AsignarCajero
                frmAsignarGrupo.ShowDialog()
                frmAsignarGrupo.Dispose()
                If mCaj = "" Then
                    'NO ASIGNO CLAVE DE GRUPO GRUPO NO AUTORIZADO 
                    mMsg1 = "Debe asignar un numero de grupo "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Else
                    ' A key was entered but mSalir came back as 1, so the report is abandoned
                    ' without a message.
                    If mSalir = 1 Then
                        Exit Select
                    End If
                    ' The entered key is used as the group key. Leer_Gpo reports through bolExiste
                    ' whether the group was found.
                    mGpo = mCaj
                    Leer_Gpo()
                    If bolExiste = False Then
                        mMsg1 = "Número de grupo inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                    Else
                        modRep = 12
                        mtipRep = 5
                        ' The extra constant column aSta = 0 gives Asignar_Gpo a field it can set
                        ' to 1 on group members. This branch does not call Cargar_Grid.
                        strCdx = "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " + _
                                 "0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1), " + _
                                 "0 as aSta FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " + _
                                 "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " + _
                                 "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"

                        Exhibe_Ctas()
                        ' Asignar_Gpo later replaces this filter with "aSta = 1".
                        davCdx.RowFilter = "aCan > 0"
                        Asignar_Gpo()
                        Verificar_ImporteCero()
                        modDataView = davCdx

                        Dim frmImp As frmPos_ImpReportes
                        frmImp = New frmPos_ImpReportes
                        frmImp.ShowDialog()
                        frmImp.Dispose()

                    End If
                End If
            Case 3
                mCaj = ""
                mSta = 10
                mTipAut = "8"

                mSelProRep = 0
                mSalir = 0
                Dim frmAsignarGrupo As frmPos_AsignarCajero
                frmAsignarGrupo = New frmPos_AsignarCajero
                frmAsignarGrupo.ShowDialog()
                frmAsignarGrupo.Dispose()
                If mCaj = "" Then
                    'NO ASIGNO CLAVE DE GRUPO GRUPO NO AUTORIZADO 
                    mMsg1 = "Debe asignar un numero de grupo "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Else
                    If mSalir = 1 Then
                        Exit Select
                    End If
                    mGpo = mCaj
                    Leer_Gpo()
                    If bolExiste = False Then
                        mMsg1 = "Número de grupo inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                    Else
                        Dim frmImp As frmPos_ImpReportes
                        ' Reads the rows of vwGpp for the group, whose aPos values define which
                        ' positions the report covers.
                        strGpo = "SELECT * FROM vwGpp WHERE aGpo = " + PreparaStr(mGpo)
                        Cargar_GpoPlu()
                        strVectorPos = ""
                        ' Builds a comma-separated list for the SQL IN clause. For positions 3 and
                        ' 7 it gives PreparaStr("3") followed by ", " + PreparaStr("7") + " ". If
                        ' the group has no positions the list stays empty and no report is
                        ' produced.
                        For intI = 0 To davGpo.Count - 1
                            If intI = 0 Then
                                strVectorPos = strVectorPos + PreparaStr(CStr(davGpo.Item(intI).Item("aPos")))
                            Else
                                strVectorPos = strVectorPos + ", " + PreparaStr(CStr(davGpo.Item(intI).Item("aPos"))) + " "
                            End If
                        Next
                        If strVectorPos <> "" Then
                            modRep = 12
                            mtipRep = 5
                            strCdx = "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) " + _
                                     "AS aSub, 0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " + _
                                     "AS Expr1, 0 AS aSta FROM           PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE        (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " + _
                                     "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') AND PdvCdx.PdvCdx_Pos IN (" + strVectorPos + ")" + _
                                     "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"
                            Exhibe_Ctas()
                            Cargar_Grid()
                            davCdx.RowFilter = "aCan > 0"
                            Reasignar_NombreLargo()
                            ' Unlike the other PLU-level reports, this branch hands the view to
                            ' the report without calling Verificar_ImporteCero.
                            modDataView = davCdx
                            frmImp = New frmPos_ImpReportes
                            frmImp.ShowDialog()
                            frmImp.Dispose()
                        End If
                    End If
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Loads the group's PLU list into davGpo and sets aSta to 1 on each davCdx row whose aCve
    ''' equals a member PLU. Every davCdx row is checked against the group list, stopping at the
    ''' first match. It then filters to the marked rows, computes totals and percentages, and fills
    ''' in descriptions.
    ''' </summary>
    Private Sub Asignar_Gpo()
        strGpo = "SELECT PdvGpl.PdvGpl_Gpo AS aGpo, PdvGpo.PdvGpo_Des AS aDesGpo, PdvGpl.PdvGpl_Plu AS aPlu, " + _
                  "PdvPlu.PdvPlu_NomL AS aDesPlu FROM   PdvGpl INNER JOIN PdvGpo ON PdvGpl.PdvGpl_Gpo = PdvGpo.PdvGpo_Cve " + _
                  "INNER JOIN PdvPlu ON PdvGpl.PdvGpl_Plu = PdvPlu.PdvPlu_Cve WHERE PdvGpl.PdvGpl_Gpo = " + PreparaStr(mGpo)
        Cargar_GpoPlu()
        For intI = 0 To davCdx.Count - 1
            For intJ = 0 To davGpo.Count - 1
                ' With Option Strict Off this compares the two cells late-bound, so aPlu must
                ' match the 5-character aCve exactly.
                If davGpo.Item(intJ).Item("aPlu") = davCdx.Item(intI).Item("aCve") Then
                    davCdx.Item(intI).Item("aSta") = 1
                    Exit For
                End If
            Next
        Next
        ' From here on davCdx.Count and Item(intI) refer only to group members.
        davCdx.RowFilter = "aSta = 1"
        If davCdx.Count > 0 Then
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Totals cover only the filtered rows. A cell that cannot convert to Decimal is
            ' skipped by the empty Catch instead of stopping the sum.
            decTotCan = 0
            decTotVta = 0
            For intI = 0 To davCdx.Count - 1
                Try
                    decTotCan = decTotCan + CDec(davCdx.Item(intI).Item("aCan"))
                Catch ex As Exception

                End Try
                Try
                    decTotVta = decTotVta + CDec(davCdx.Item(intI).Item("aSub"))

                Catch ex As Exception

                End Try
            Next
            For intI = 0 To davCdx.Count - 1
                Try
                    strCve = CStr(davCdx.Item(intI).Item("aCve").Trim)
                Catch ex As Exception
                    strCve = ""
                End Try

                Try
                    decTot = CDec(davCdx.Item(intI).Item("aSub"))
                Catch ex As Exception
                    decTot = 0
                End Try
                ' Share of the group total. For example, aSub 25 with decTotVta 200 gives aPor
                ' 12.5. A zero total gives 0, which avoids dividing by zero.
                If decTotVta <> 0 Then
                    davCdx.Item(intI).Item("aPor") = decTot / decTotVta * 100
                Else
                    davCdx.Item(intI).Item("aPor") = 0
                End If
                ' strCve is set just before this call, and the results are read from strVecPlu,
                ' strDes and strDesC.
                Leer_Plu()
                'busca descripcion larga de Plu
                Try
                    ' Mid is 1-based. If character 22, 30, 40 or 41 of the vector is "1", or the
                    ' key starts with "888", strDesC goes into both aDes and aNomL. Otherwise only
                    ' aDes is set, from strDes.
                    If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(strCve, 1, 3) = "888" Then
                        davCdx.Item(intI).Item("aDes") = strDesC
                        davCdx.Item(intI).Item("aNomL") = strDesC
                    Else
                        davCdx.Item(intI).Item("aDes") = strDes
                    End If
                Catch ex As Exception

                End Try
            Next
            ' cnnBDPlu stays open across the whole description loop and is closed once after it.
            ' When no rows are marked it is never opened.
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs strGpo into a fresh DataSet on every call and exposes the rows through davGpo.
    ''' </summary>
    Private Sub Cargar_GpoPlu()
        Try
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()

            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDGpo)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")
            If dasGpo Is Nothing Then
                '   si esta vacia la tabla 
            Else
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
            End If
        Catch ex As Exception
            ' On failure davGpo becomes an empty view, so callers that loop to davGpo.Count - 1
            ' run zero times instead of working with the previous group's rows.
            davGpo = New DataView
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()

            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
    End Sub

End Class
