' Builds point-of-sale reports and opens each one in frmPdv_ImpReportes. Each Rep_ routine sets
' the shared fields modRep, mtipRep and strCdx, then calls Exhibe_Ctas and a grid loader,
' optionally filters davCdx, and hands davCdx to the report form through modDataView. Rep_01 to
' Rep_03 group PdvCdx rows by a prefix of the PLU code, and Rep_04 and Rep_05 read views whole.
' Rep_06 groups by a five-character prefix and can narrow the rows to one group. For group
' reports, Cargar_GpoPlu runs strGpo into davGpo, and Asignar_Gpo marks, filters, totals and names
' the matching davCdx rows.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region
#Region "Diseño Reporte"

    ''' <summary>
    ''' Groups PdvCdx rows joined to PdvPlu by the first character of the PLU code; for example,
    ''' "12345" and "19000" both add into aCve "1". Rows are excluded when the first two PLU
    ''' characters compare as strings to '88' or higher, or when PdvCdx_Vod is 'V' or PdvCdx_Fwd is
    ''' 'f'. Only groups whose PdvPlu_Vec character 47 is '0' are kept. aDes and aPor start as '-'
    ''' and 0.00.
    ''' </summary>
    Private Sub Rep_01()
        modRep = "11"
        mtipRep = 1
        ' strCdx is assigned before Exhibe_Ctas and Cargar_Grid are called.
        strCdx = _
        "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, " & _
               "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
               "0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod " & _
        "FROM   PdvCdx INNER JOIN " & _
               "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
        "WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
        " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
        "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0')" & _
        "ORDER BY aCve"

        Exhibe_Ctas()
        Cargar_Grid()
        ' Only prefixes whose summed quantity is above zero reach the report; other rows stay in
        ' the table but are hidden by the view.
        davCdx.RowFilter = "aCan > 0"
        ' modDataView must be assigned before the report form is created. When bolGenRep is set,
        ' the form is only minimized; ShowDialog still blocks until it closes, and it is then
        ' disposed.
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep = True Then
            frmRep.WindowState = FormWindowState.Minimized
        End If
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub

    ''' <summary>
    ''' Works like Rep_01 but keys on two characters, so "12345" and "19000" become the separate
    ''' rows "12" and "19"; mtipRep is 2.
    ''' </summary>
    Private Sub Rep_02()
        modRep = "11"
        mtipRep = 2
        strCdx = _
        "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) AS aCve, '-' AS aDes, " & _
               "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
               "0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod " & _
        "FROM   PdvCdx INNER JOIN " & _
               "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
        "WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
        " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
        "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0')" & _
        "ORDER BY aCve"

        Exhibe_Ctas()
        Cargar_Grid()
        davCdx.RowFilter = "aCan > 0"
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep = True Then
            frmRep.WindowState = FormWindowState.Minimized
        End If
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub

    ''' <summary>
    ''' Works like Rep_01 with a three-character key and mtipRep 3.
    ''' </summary>
    Private Sub Rep_03()
        modRep = "11"
        mtipRep = 3
        strCdx = _
        "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 3) AS aCve, '-' AS aDes, " & _
               "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
               "0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod " & _
        "FROM   PdvCdx INNER JOIN " & _
               "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
        "WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
        " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 3), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
        "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0')" & _
        "ORDER BY aCve"

        Exhibe_Ctas()
        Cargar_Grid()
        davCdx.RowFilter = "aCan > 0"
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep = True Then
            frmRep.WindowState = FormWindowState.Minimized
        End If
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub

    ''' <summary>
    ''' Reads every row of vwHor through Cargar_GridHora with mtipRep 9; no RowFilter is set here.
    ''' </summary>
    Private Sub Rep_04()
        modRep = "11"
        mtipRep = 9
        strCdx = "SELECT * FROM vwHor "
        Exhibe_Ctas()
        Cargar_GridHora()
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep = True Then
            frmRep.WindowState = FormWindowState.Minimized
        End If
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub
    ''' <summary>
    ''' Reads every row of vwTip through Cargar_GridTipo with mtipRep 7; no RowFilter is set here.
    ''' </summary>
    Private Sub Rep_05()
        modRep = "11"
        mtipRep = 7
        strCdx = "SELECT * FROM vwTip "
        Exhibe_Ctas()
        Cargar_GridTipo()
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep = True Then
            frmRep.WindowState = FormWindowState.Minimized
        End If
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub
    ''' <summary>
    ''' The frmPdv_AsignarRepPlu dialog is shown only when bolGenRep is False. Otherwise mOpc keeps
    ''' whatever value it already holds.
    ''' </summary>
    Private Sub Rep_06()
        If bolGenRep = False Then
            Dim frmAsig As New frmPdv_AsignarRepPlu
            frmAsig.ShowDialog()
            frmAsig.Dispose()
        End If
        ' Case 0, and any value other than 1 to 3, produces no report.
        Select Case mOpc
            Case 0
            Case 1
                modRep = "11"
                mtipRep = 4
                ' Groups by five PLU characters. The GROUP BY also includes PdvPlu_Vec and both
                ' names, so one prefix can appear on several rows if those columns differ. The
                ' position-47 test sits in WHERE here instead of HAVING.
                strCdx = _
                "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                        "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
                        "0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, " & _
                        "47, 1) FROM   PdvCdx INNER JOIN " & _
                        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve" & _
                        " WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))" & _
                        " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                        "AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, " & _
                        "1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"

                Exhibe_Ctas()
                Cargar_Grid()
                davCdx.RowFilter = "aCan > 0"
                ' Reasignar_NombreLargo is called after the aCan filter is applied, so it runs on
                ' the filtered view.
                Reasignar_NombreLargo()
                modDataView = davCdx
                Dim frmRep As New frmPdv_ImpReportes
                If bolGenRep = True Then
                    frmRep.WindowState = FormWindowState.Minimized
                End If
                frmRep.ShowDialog()
                frmRep.Dispose()
            Case 2
                ' These fields are reset before the dialog, so the checks after it see only values
                ' set during this run.
                mCaj = ""
                mSta = 10
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim frmAsig As New frmPdv_AsignarCajero
                frmAsig.ShowDialog()
                frmAsig.Dispose()
                ' Empty mCaj is tested before mSalir, so when both hold, the message is still
                ' shown.
                If mCaj = "" Then
                    mMsg1 = "Debe asignar un numero de grupo "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
                If mSalir = 1 Then
                    Exit Sub
                End If
                ' The group number comes from mCaj. Leer_Gpo runs next, and bolExiste then decides
                ' between the error message and the report.
                mGpo = mCaj
                Leer_Gpo()
                If Not bolExiste Then
                    mMsg1 = "Número de grupo inválido."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                Else
                    modRep = "12"
                    mtipRep = 5
                    ' Adds a constant aSta column of 0, which Asignar_Gpo sets to 1 for rows
                    ' belonging to the group.
                    strCdx = _
                    "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                            "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
                            "0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, " & _
                            "1), 0 as aSta FROM   PdvCdx INNER JOIN " & _
                            "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve" & _
                            " WHERE (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))" & _
                            " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                            "AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, " & _
                            "1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"

                    Exhibe_Ctas()
                    Cargar_Grid()
                    davCdx.RowFilter = "aCan > 0"
                    ' Asignar_Gpo replaces the aCan > 0 filter with aSta = 1.
                    Asignar_Gpo()
                    modDataView = davCdx
                    Dim frmRep As New frmPdv_ImpReportes
                    If bolGenRep = True Then
                        frmRep.WindowState = FormWindowState.Minimized
                    End If
                    frmRep.ShowDialog()
                    frmRep.Dispose()
                End If
            Case 3
                mCaj = ""
                mSta = 10
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim frmAsig As New frmPdv_AsignarCajero
                frmAsig.ShowDialog()
                frmAsig.Dispose()
                If mCaj = "" Then
                    mMsg1 = "Debe asignar un numero de grupo "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
                If mSalir = 1 Then
                    Exit Sub
                End If
                mGpo = mCaj
                Leer_Gpo()
                If Not bolExiste Then
                    mMsg1 = "Número de grupo inválido."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                Else
                    ' Instead of marking rows after loading, Case 3 restricts the query itself: it
                    ' gathers the aPos values of the group's vwGpp rows into an IN list on
                    ' PdvCdx_Pos.
                    strGpo = "SELECT * FROM vwGpp WHERE aGpo = " & PreparaStr(mGpo)
                    Cargar_GpoPlu()
                    strVectorPos = ""
                    ' Each aPos is passed through PreparaStr. For two rows the list reads: first
                    ' value, comma and space, second value, then a trailing space.
                    For intI = 0 To davGpo.Count - 1
                        If intI = 0 Then
                            strVectorPos = strVectorPos & PreparaStr(davGpo(intI).Item("aPos"))
                        Else
                            strVectorPos = strVectorPos & ", " & PreparaStr(davGpo(intI).Item("aPos")) & " "
                        End If
                    Next
                    ' A group with no vwGpp rows produces no report and no message.
                    If strVectorPos <> "" Then
                        modRep = "12"
                        mtipRep = 5
                        strCdx = _
                        "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
                                "0.00 AS aPor, PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL, " & _
                                "PdvPlu.PdvPlu_NomC AS aNomC, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS Expr1, " & _
                                "0 AS aSta FROM           PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = " & _
                                "PdvPlu.PdvPlu_Cve WHERE        (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
                                "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND " & _
                                "(SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') AND PdvCdx.PdvCdx_Pos IN (" & strVectorPos & ")" & _
                                "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, " & _
                                "PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC ORDER BY aCve"

                        Exhibe_Ctas()
                        Cargar_Grid()
                        davCdx.RowFilter = "aCan > 0"
                        Reasignar_NombreLargo()
                        modDataView = davCdx
                        Dim frmRep As New frmPdv_ImpReportes
                        If bolGenRep = True Then
                            frmRep.WindowState = FormWindowState.Minimized
                        End If
                        frmRep.ShowDialog()
                        frmRep.Dispose()
                    End If
                End If
        End Select
    End Sub

#End Region
#Region "Procedimientos Rep Gpo"

    ''' <summary>
    ''' Runs after Cargar_Grid with mGpo already validated. It keeps only the davCdx rows whose aCve
    ''' equals a PLU listed for the group in PdvGpl, sums their aCan and aSub, and sets each row's
    ''' aPor and description.
    ''' </summary>
    Private Sub Asignar_Gpo()
        strGpo = "SELECT PdvGpl.PdvGpl_Gpo AS aGpo, PdvGpo.PdvGpo_Des AS aDesGpo, " & _
        "PdvGpl.PdvGpl_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aDesPlu FROM   PdvGpl INNER JOIN " & _
        "PdvGpo ON PdvGpl.PdvGpl_Gpo = PdvGpo.PdvGpo_Cve INNER JOIN PdvPlu ON " & _
        "PdvGpl.PdvGpl_Plu = PdvPlu.PdvPlu_Cve WHERE PdvGpl.PdvGpl_Gpo = " & _
                PreparaStr(mGpo)
        Cargar_GpoPlu()
        ' Nested scan over both views; Exit For stops at the first matching aPlu, so duplicate
        ' group entries mark a row only once.
        For intI = 0 To davCdx.Count - 1
            For intJ = 0 To davGpo.Count - 1
                If davGpo(intJ).Item("aPlu") = davCdx(intI).Item("aCve") Then
                    davCdx(intI).Item("aSta") = 1
                    Exit For
                End If
            Next
        Next
        ' Setting RowFilter replaces the earlier aCan > 0 filter, so the view now shows only the
        ' marked rows.
        davCdx.RowFilter = "aSta = 1"

        ' When no row matched, the method returns before cnnBDPlu is opened.
        If davCdx.Count <= 0 Then
            Exit Sub
        End If

        ' The connection stays open across the whole row loop and is closed after it.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()

        ' Totals cover only the filtered group rows, so each aPor is a share of the group's own
        ' subtotal.
        decTotCan = 0
        decTotVta = 0

        For intI = 0 To davCdx.Count - 1
            Try
                ' A value that fails to add is skipped instead of stopping the loop; the same
                ' applies to aSub below.
                decTotCan = decTotCan + davCdx(intI).Item("aCan")
            Catch exc As Exception
            End Try
            Try
                decTotVta = decTotVta + davCdx(intI).Item("aSub")
            Catch exc As Exception
            End Try
        Next
        For intI = 0 To davCdx.Count - 1
            Try
                strCve = davCdx(intI).Item("aCve").Trim
            Catch exc As Exception
                strCve = ""
            End Try
            Try
                decTot = davCdx(intI).Item("aSub")
            Catch exc As Exception
                decTot = 0
            End Try
            ' For example, aSub 250 out of a total of 1000 gives aPor 25. A total of 0 sets every
            ' aPor to 0 instead of dividing.
            If decTotVta <> 0 Then
                davCdx(intI).Item("aPor") = (decTot / decTotVta) * 100
            Else
                davCdx(intI).Item("aPor") = 0
            End If

            ' strCve is set for the row before Leer_Plu is called; the block below then reads
            ' strVecPlu, strDesC and strDes.
            Leer_Plu()

            Try
                ' If character 22, 30, 40 or 41 of strVecPlu is "1", or the key starts with "888",
                ' strDesC fills both aDes and aNomL. Otherwise strDes fills aDes only. Any error
                ' leaves the row unchanged.
                If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or _
                Mid(strVecPlu, 40, 1) = "1" Or _
                Mid(strVecPlu, 41, 1) = "1" Or _
                Mid(strCve, 1, 3) = "888" Then
                    davCdx(intI).Item("aDes") = strDesC
                    davCdx(intI).Item("aNomL") = strDesC
                Else
                    davCdx(intI).Item("aDes") = strDes
                End If
            Catch exc As Exception
            End Try
        Next

        ' The connection string is assigned again on each call before Open, so the next call can
        ' reopen the connection.
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()

    End Sub

    ''' <summary>
    ''' Runs strGpo against the database into davGpo. Callers must set strGpo first. An error shows
    ''' a message box and leaves davGpo as an empty view.
    ''' </summary>
    Private Sub Cargar_GpoPlu()
        Try
            cnnBDGpo.ConnectionString = modstrcnnBDPdv
            cnnBDGpo.Open()
            ' A new SqlCommand is built from strGpo on every call, so each caller's query runs as
            ' set just before the call.
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDGpo)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")

            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
            End If
        Catch exc As Exception
            davGpo = New DataView
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure. The adapter, dataset and connection are released,
            ' while davGpo keeps the view taken from the table and callers read it afterwards.
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
    End Sub

#End Region

End Class
