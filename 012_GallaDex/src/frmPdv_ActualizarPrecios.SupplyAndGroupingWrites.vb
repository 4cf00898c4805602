' Copies product (OpeIns) and grouping (OpeStk) rows from the matriz database into a sucursal
' database by building INSERT and UPDATE text and handing it to Actualiza_datos2 or
' Actualiza_datosAgr. The form-level fields are the shared channel: a reader fills strCve, strDes,
' decPco and the rest, then one writer composes the statement into strPlu or strIns and copies it
' to strDatos. Actualizar_Agrupaciones drives its own loop, calling Leer_Agr and Existe_AgrEnSuc
' for each matriz row. Errors add to intErr, go to the log through strLinea and Actualizar_Linea,
' and set bolError.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Graphics
Imports System.Windows.Forms.ComboBox
Imports System.Data.SqlClient

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

    Private Sub Mismo_Servidor()
        ' Warns that strUrl points to the same server, then tears down the update run: closes log
        ' file number 1, hides both progress bars, clears the message label, closes the open
        ' connections and re-enables the buttons.
        Beep()
        MessageBox.Show("El URL indicado es del mismo servidor." & vbCr & strUrl, "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        '+++++Para actualizacion general
        FileClose(1) 'cierra archivo de log
        Controles(Sub() PBar.Visible = False)
        Controles(Sub() pBar1.Visible = False)
        Controles(Sub() lblMsg.Text = "")
        ' The two table connections are closed here only when chkActTab is checked.
        If chkActTab.Checked = True Then
            cnnBDTbtSuc.Close()
            cnnBDTbtSuc.Dispose()
            cnnBDTbcSuc.Close()
            cnnBDTbcSuc.Dispose()
        End If
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        cnnBDIns.Close()
        cnnBDIns.Dispose()
        Habilitar_Botones()
    End Sub
    Private Sub Alta_ConCosto()
        ' Marks that the current product is a new one rather than an update.
        bolAlta = True
        ' The INSERT has no column list, so its values must follow the physical column order of
        ' OpeIns exactly. Adding a column to the table or reordering it breaks this statement.
        ' strPrv goes through PreparaStr2, while every other value uses PreparaStr.
        strPlu = "INSERT INTO OpeIns VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & "," _
               & PreparaStr(strUco) & "," & PreparaStr(strUan) & "," & PreparaStr(decPco) & "," _
               & PreparaStr(decPan) & "," & PreparaStr(decFco) & "," & PreparaStr(strFechaG) & "," _
               & PreparaStr(strCla) & "," & PreparaStr(strImg) & "," & PreparaStr2(strPrv) & "," _
               & PreparaStr(strUpc) & "," & PreparaStr(strGpo) & "," & PreparaStr(strSel) & "," _
               & PreparaStr(strIva) & "," & PreparaStr(decSpo) & "," & PreparaStr(decVcr) & "," _
               & PreparaStr(decMin) & "," & PreparaStr(decMax) & "," & PreparaStr(decPve) & "," _
               & PreparaStr(decPre) & "," & PreparaStr(decPes) & "," & PreparaStr(decPr4) & "," _
               & PreparaStr(decPr5) & "," & PreparaStr(decPov) & "," & PreparaStr(decPor) & "," _
               & PreparaStr(decPoe) & "," & PreparaStr(decPo4) & "," & PreparaStr(decPo5) & "," _
               & PreparaStr(strPed) & "," & PreparaStr(decCd0) & "," & PreparaStr(decPd1) & "," _
               & PreparaStr(decPd2) & "," & PreparaStr(decPd3) & "," & PreparaStr(decPd4) & "," _
               & PreparaStr(decPd5) & "," & PreparaStr(decTca) & "," & PreparaStr(decEmp) & "," _
               & PreparaStr(strUem) & "," & PreparaStr(strAci) & "," & PreparaStr(strAcc) & "," & PreparaStr(strCtaCntCom) & "," _
               & PreparaStr(strCtaCntVta) & "," & PreparaStr(strFam) & "," & PreparaStr(strIesp) & "," _
               & PreparaStr(decPorCms1) & "," & PreparaStr(decPorCms2) & "," & PreparaStr(decPorCms3) & "," _
               & PreparaStr(strCatSat) & "," & PreparaStr(strUniSat) & "," & PreparaStr(strCveSatDes) & "," _
               & PreparaStr(strUniSatdes) & "," & PreparaStr(strCtaPredial) & ")"

        ' cnnBDPluS must already be open; the statement only runs inside Actualiza_datos2, which
        ' receives it through strDatos.
        dapPlu.InsertCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
        strDatos = strPlu
        Actualiza_datos2()

        ' Every new product gets one hundred loyalty rows. strJ is the counter padded to three
        ' digits. For intJ = 7, Len("7") is 1, StrDup(2, "0") gives "00", and strJ is "007". For
        ' intJ = 100, StrDup(0, "0") is empty and strJ is "100".
        For intJ = 1 To 100 'inserta los 100 codigos fidelidad del plu nuevo
            strJ = StrDup(3 - Len(intJ.ToString), "0") & intJ.ToString
            ' Both writers run once per number, with strJ already set for that pass.
            Grabar_Ifi() 'graba costo fidelidad
            Grabar_Cif() 'graba codigo fidelidad
        Next intJ
    End Sub
    Private Sub Actualiza_ConCosto()
        Try
            ' Sends the matriz values, including the cost fields Pco and Pan, to the existing row
            ' matched by OpeIns_Cve. Spo, Vcr, Pr4, Po4, Po5, Ped, Pd4 and Pd5 are absent from the
            ' SET list, so the sucursal keeps its own values for them.
            strPlu = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(strDes) & " ,OpeIns_Uco = " & PreparaStr(strUco) _
                   & " ,OpeIns_Uan = " & PreparaStr(strUan) & " ,OpeIns_Pco = " & PreparaStr(decPco) & " ,OpeIns_Pan = " & PreparaStr(decPan) _
                   & " ,OpeIns_Fco = " & PreparaStr(decFco) & " ,OpeIns_Fec = " & PreparaStr(strFechaG) & " ,OpeIns_Tip = " & PreparaStr(strCla) _
                   & " ,OpeIns_Img = " & PreparaStr(strImg) & " ,OpeIns_Prv = " & PreparaStr2(strPrv) & " ,OpeIns_Upc = " & PreparaStr(strUpc) _
                   & " ,OpeIns_Gpo = " & PreparaStr(strGpo) & " ,OpeIns_Sel = " & PreparaStr(strSel) & " ,OpeIns_Iva = " & PreparaStr(strIva) _
                   & " ,OpeIns_Min = " & PreparaStr(decMin) & " ,OpeIns_Max = " & PreparaStr(decMax) & " ,OpeIns_Pve = " & PreparaStr(decPve) _
                   & " ,OpeIns_Pre = " & PreparaStr(decPre) & " ,OpeIns_Pes = " & PreparaStr(decPes) _
                   & " ,OpeIns_Pr5 = " & PreparaStr(decPr5) & " ,OpeIns_Pov = " & PreparaStr(decPov) & " ,OpeIns_Por = " & PreparaStr(decPor) _
                   & " ,OpeIns_Poe = " & PreparaStr(decPoe) & " ,OpeIns_Cd0 = " & PreparaStr(decCd0) _
                   & " ,OpeIns_Pd1 = " & PreparaStr(decPd1) & " ,OpeIns_Pd2 = " & PreparaStr(decPd2) & " ,OpeIns_Pd3 = " & PreparaStr(decPd3) _
                   & " ,OpeIns_Tca = " & PreparaStr(decTca) & " ,OpeIns_Emp = " & PreparaStr(decEmp) & " ,OpeIns_Uem = " & PreparaStr(strUem) _
                   & " ,OpeIns_Aci = " & PreparaStr(strAci) & " ,OpeIns_Acc = " & PreparaStr(strAcc) _
                   & " ,OpeIns_CtaCntCom = " & PreparaStr(strCtaCntCom) & " ,OpeIns_CtaCntVta = " & PreparaStr(strCtaCntVta) _
                   & " ,OpeIns_Fam = " & PreparaStr(strFam) & " ,OpeIns_Iesp = " & PreparaStr(strIesp) _
                   & " ,OpeIns_PorCms1 = " & PreparaStr(decPorCms1) & " ,OpeIns_PorCms2 = " & PreparaStr(decPorCms2) _
                   & " ,OpeIns_PorCms3 = " & PreparaStr(decPorCms3) & " ,OpeIns_CatSat = " & PreparaStr(strCatSat) _
                   & " ,OpeIns_UniSat = " & PreparaStr(strUniSat) & " ,OpeIns_CveSatDes = " & PreparaStr(strCveSatDes) _
                   & " ,OpeIns_UniSatDes = " & PreparaStr(strUniSatdes) & " ,OpeIns_CtaPredial = " & PreparaStr(strCtaPredial) _
                   & " WHERE OpeIns_Cve = " & PreparaStr(strCve)
            dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
            ' mTimeOut replaces the command's default timeout for this update.
            dapPlu.UpdateCommand.CommandTimeout = mTimeOut
            strDatos = strPlu
            Actualiza_datos2()
        Catch er As Exception
            ' A failure is counted and logged with the product key and strNomL. It does not stop
            ' the caller's loop; only bolError records it.
            intErr = intErr + 1
            strLinea = "      Error2: al actualizar Plu " & strCve & " " & strNomL & " - " & er.Message.ToString
            Actualizar_Linea()
            bolError = True
        End Try
    End Sub

    Private Sub Actualiza_SinCosto()
        ' Same statement as Actualiza_ConCosto but without OpeIns_Pco and OpeIns_Pan, so the
        ' sucursal keeps its own cost. Any column added to one update must be added to the other
        ' by hand.
        strPlu = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(strDes) & " ,OpeIns_Uco = " & PreparaStr(strUco) & " ,OpeIns_Uan = " & PreparaStr(strUan) _
                   & " ,OpeIns_Fco = " & PreparaStr(decFco) & " ,OpeIns_Fec = " & PreparaStr(strFechaG) & " ,OpeIns_Tip = " & PreparaStr(strCla) _
                   & " ,OpeIns_Img = " & PreparaStr(strImg) & " ,OpeIns_Prv = " & PreparaStr2(strPrv) & " ,OpeIns_Upc = " & PreparaStr(strUpc) _
                   & " ,OpeIns_Gpo = " & PreparaStr(strGpo) & " ,OpeIns_Sel = " & PreparaStr(strSel) & " ,OpeIns_Iva = " & PreparaStr(strIva) _
                   & " ,OpeIns_Min = " & PreparaStr(decMin) & " ,OpeIns_Max = " & PreparaStr(decMax) & " ,OpeIns_Pve = " & PreparaStr(decPve) _
                   & " ,OpeIns_Pre = " & PreparaStr(decPre) & " ,OpeIns_Pes = " & PreparaStr(decPes) _
                   & " ,OpeIns_Pr5 = " & PreparaStr(decPr5) & " ,OpeIns_Pov = " & PreparaStr(decPov) & " ,OpeIns_Por = " & PreparaStr(decPor) _
                   & " ,OpeIns_Poe = " & PreparaStr(decPoe) & " ,OpeIns_Cd0 = " & PreparaStr(decCd0) _
                   & " ,OpeIns_Pd1 = " & PreparaStr(decPd1) & " ,OpeIns_Pd2 = " & PreparaStr(decPd2) & " ,OpeIns_Pd3 = " & PreparaStr(decPd3) _
                   & " ,OpeIns_Tca = " & PreparaStr(decTca) & " ,OpeIns_Emp = " & PreparaStr(decEmp) & " ,OpeIns_Uem = " & PreparaStr(strUem) _
                   & " ,OpeIns_Aci = " & PreparaStr(strAci) & " ,OpeIns_Acc = " & PreparaStr(strAcc) _
                   & " ,OpeIns_CtaCntCom = " & PreparaStr(strCtaCntCom) & " ,OpeIns_CtaCntVta = " & PreparaStr(strCtaCntVta) _
                   & " ,OpeIns_Fam = " & PreparaStr(strFam) & " ,OpeIns_Iesp = " & PreparaStr(strIesp) _
                   & " ,OpeIns_PorCms1 = " & PreparaStr(decPorCms1) & " ,OpeIns_PorCms2 = " & PreparaStr(decPorCms2) _
                   & " ,OpeIns_PorCms3 = " & PreparaStr(decPorCms3) & " ,OpeIns_CatSat = " & PreparaStr(strCatSat) _
                   & " ,OpeIns_UniSat = " & PreparaStr(strUniSat) & " ,OpeIns_CveSatDes = " & PreparaStr(strCveSatDes) _
                   & " ,OpeIns_UniSatDes = " & PreparaStr(strUniSatdes) & " ,OpeIns_CtaPredial = " & PreparaStr(strCtaPredial) _
                   & " WHERE OpeIns_Cve = " & PreparaStr(strCve)
        dapPlu.UpdateCommand = New SqlClient.SqlCommand(strPlu, cnnBDPluS)
        strDatos = strPlu
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' strInsS must already hold the statement, and cnnBDPluS must be open. A failed delete is
    ''' written to the log and sets bolError.
    ''' </summary>
    Private Sub Borrar_TablaSuc()
        Try
            ' The delete actually runs through cmdInsS.ExecuteNonQuery just below, not through the
            ' adapter command.
            dapInsS.DeleteCommand = New SqlClient.SqlCommand(strInsS, cnnBDPluS)
            cmdInsS = New SqlClient.SqlCommand(strInsS, cnnBDPluS)
            cmdInsS.ExecuteNonQuery()
        Catch er As Exception
            intErr = intErr + 1
            strLinea = "      Error: al borrar tabla sucursal " & strInsS & " - " & er.Message.ToString
            Actualizar_Linea()
            bolError = True
        Finally
            ' The adapter is disposed on every call, whether the delete succeeded or failed.
            dapInsS.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts or updates OpeStk rows in the sucursal, keyed by group and product, from the matriz
    ''' rows held in davAgr. Reads go through cnnBDAgrS, but writes go through cnnBDPluS, which the
    ''' caller must already have open.
    ''' </summary>
    Private Sub Actualizar_Agrupaciones()
        'Lee base matriz, insumos y actualiza/da de alta stocks en sucursal
        Dim bolIns As Boolean = True
        ' The progress bar is sized twice from davAgr, before and after the sucursal rows are
        ' loaded. The loop takes one step per matriz row.
        intMax = davAgr.Count 'leer dataview 
        Parametros_ProgressBar()

        cnnBDAgrS.ConnectionString = strcnnSuc
        cnnBDAgrS.Open()
        ' Existe_AgrEnSuc searches davAgrS, so this load must finish before the loop starts.
        Cargar_AgrS() 'carga agrupaciones de base sucursal en dataview

        intMax = davAgr.Count 'leer dataview 
        Parametros_ProgressBar()

        ' intAgr is a form field, not a local, because Leer_Agr reads the current row through it.
        For intAgr = 0 To davAgr.Count - 1 'lee dataview con agrupaciones de matriz
            Controles(Sub() PBar.PerformStep())
            Leer_Agr() 'lee insumo por insumo
            Existe_AgrEnSuc() 'determina si existe el insumo en sucursal

            If bolExisteAgr = False Then 'alta en sucursal
                ' OpeStk values are positional: group, product, quantity (aCan, read into decMax)
                ' and weight (aPes, read into decPes).
                strIns = "INSERT INTO OpeStk VALUES (" & PreparaStr(strGpo) & "," & PreparaStr(strCveIns) & _
                    "," & PreparaStr(decMax) & "," & PreparaStr(decPes) & ")"
                dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDPluS)
                strDatos = strIns
                Actualiza_datosAgr()
            ElseIf bolExisteAgr = bolIns Then
                strIns = "UPDATE OpeStk SET OpeStk_Max = " & PreparaStr(decMax) & " ,OpeStk_Pes = " & PreparaStr(decPes) & _
                " WHERE OpeStk_Gpo = " & PreparaStr(strGpo) & " AND OpeStk_Ins = " & PreparaStr(strCveIns)
                dapIns.UpdateCommand = New SqlClient.SqlCommand(strIns, cnnBDPluS)
                strDatos = strIns
                Actualiza_datosAgr()
            End If
        Next
        ' The sucursal read connection is closed after the loop.
        Controles(Sub() PBar.Visible = False)
        cnnBDAgrS.Close()
        cnnBDAgrS.Dispose()
    End Sub
    ''' <summary>
    ''' Each column is read in its own Try, so one bad value resets only that field, to "" or 0, and
    ''' the rest of the row is still read. CDec of a DBNull throws InvalidCastException and lands in
    ''' the matching Catch.
    ''' </summary>
    Private Sub Leer_Agr()
        Try
            strGpo = davAgr(intAgr)("aGpo").ToString.Trim 'lee codigo matriz
        Catch erCve As Exception
            strGpo = "" 'en caso de error
        End Try
        Try
            strCveIns = davAgr(intAgr)("aIns").ToString.Trim 'lee codigo matriz
        Catch erCve As Exception
            strCveIns = "" 'en caso de error
        End Try

        Try
            decMax = CDec(davAgr(intAgr)("aCan"))
        Catch erCve As Exception
            decMax = 0 'en caso de error
        End Try
        Try
            decPes = CDec(davAgr(intAgr)("aPes"))
        Catch erCve As Exception
            decPes = 0 'en caso de error
        End Try
    End Sub
    ''' <summary>
    ''' Linear search for the (strGpo, strCveIns) pair among the sucursal rows, stopping at the
    ''' first match. It runs once per matriz row, so the total work grows with the product of the
    ''' two row counts.
    ''' </summary>
    Private Sub Existe_AgrEnSuc()
        bolExisteAgr = False
        For intK = 0 To davAgrS.Count - 1
            Try
                ' The value is trimmed here, as Leer_Agr trims its side, so padding differences
                ' between the two databases still match.
                strGpoX = davAgrS(intK)("aGpo").Trim
            Catch erCve As Exception
                strGpoX = "" 'en caso de error
            End Try
            Try
                strCveInsX = davAgrS(intK)("aIns").Trim
            Catch erCve As Exception
                strCveInsX = "" 'en caso de error
            End Try
            ' Both group and product must match; the same product under another group counts as
            ' absent and is inserted.
            If strGpo = strGpoX And strCveIns = strCveInsX Then
                bolExisteAgr = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads every matriz product into davIns, sorted by product key.
    ''' </summary>
    Private Sub Cargar_Insumos()
        Try
            cnnBDIns.ConnectionString = modstrcnnBDOpe
            cnnBDIns.Open()
            ' The INNER JOIN drops any product whose OpeIns_Tip has no row in OpeTip. aTip and
            ' aSup both hold the first character of the key. aJpg is an empty image column added
            ' to the result. TOP (100) PERCENT is what lets SQL Server accept the ORDER BY in this
            ' form.
            strIns = "SELECT TOP (100) PERCENT OpeIns.OpeIns_Cve AS aCve, LEFT(OpeIns.OpeIns_Cve, 1) AS aTip, OpeIns.OpeIns_Tip AS aCla, OpeIns.OpeIns_Des AS aDes, " _
                   & "OpeIns.OpeIns_Pco AS aPco, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Pan AS aPan, OpeIns.OpeIns_Uan AS aUan, OpeIns.OpeIns_Fco AS aFco, " _
                   & "OpeIns.OpeIns_Fec AS aFec, OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " _
                   & "OpeIns.OpeIns_Img AS aImg, CAST('' AS Image) AS aJpg, LEFT(OpeIns.OpeIns_Cve, 1) AS aSup, OpeIns.OpeIns_Iva AS aIva, OpeIns.OpeIns_Spo AS aSpo, " _
                   & "OpeIns.OpeIns_Vcr AS aVcr, OpeIns.OpeIns_Min AS aMin, OpeIns.OpeIns_Max AS aMax, OpeIns.OpeIns_Pve AS aPve, OpeIns.OpeIns_Pre AS aPre, " _
                   & "OpeIns.OpeIns_Pes AS aPes, OpeIns.OpeIns_Pr4 AS aPr4, OpeIns.OpeIns_Pr5 AS aPr5, OpeIns.OpeIns_Pov AS aPov, OpeIns.OpeIns_Por AS aPor, " _
                   & "OpeIns.OpeIns_Poe AS aPoe, OpeIns.OpeIns_Po4 AS aPo4, OpeIns.OpeIns_Po5 AS aPo5, OpeIns.OpeIns_Ped AS aPed, OpeIns.OpeIns_Cd0 AS aCd0, " _
                   & "OpeIns.OpeIns_Pd1 AS aPd1, OpeIns.OpeIns_Pd2 AS aPd2, OpeIns.OpeIns_Pd3 AS aPd3, OpeIns.OpeIns_Pd4 AS aPd4, OpeIns.OpeIns_Pd5 AS aPd5, " _
                   & "OpeIns.OpeIns_Tca AS aTca, OpeIns.OpeIns_Emp AS aEmp, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Aci AS aAci, OpeIns.OpeIns_Acc AS aAcc, " _
                   & "OpeIns.OpeIns_CtaCntCom AS aClaCntCom, OpeIns.OpeIns_CtaCntVta AS aCtaCntVta, OpeIns.OpeIns_Fam AS aFam, OpeIns.OpeIns_Iesp AS aIesp, " _
                   & "OpeIns.OpeIns_PorCms1 AS aCms1, OpeIns.OpeIns_PorCms2 AS aCms2, OpeIns.OpeIns_PorCms3 AS aCms3, OpeIns.OpeIns_CatSat AS aCatSat, " _
                   & "OpeIns.OpeIns_UniSat AS aUniSat, OpeIns.OpeIns_CveSatDes AS aCveSatDes, OpeIns.OpeIns_UniSatDes AS aUniSatDes, OpeIns.OpeIns_CtaPredial AS aCtaPredial " _
                   & "FROM    OpeIns INNER JOIN OpeTip ON OpeIns.OpeIns_Tip = OpeTip.OpeTip_Cve " _
                   & "ORDER BY aCve"
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDIns)
            dasIns = New DataSet
            dapIns.Fill(dasIns, "tabIns")
            datIns = dasIns.Tables("tabIns")

            'inicia dataview
            If Not (dasIns Is Nothing) Then
                davIns = New DataView
                ' The view is the table's DefaultView, so sorting or filtering davIns acts on the
                ' loaded table itself.
                davIns = dasIns.Tables("tabIns").DefaultView
            End If
        Catch er As Exception
            intErr = intErr + 1
            ' On failure davIns becomes an empty view, so a caller that loops over it processes
            ' zero products instead of failing on Nothing.
            davIns = New DataView
            MessageBox.Show("Error: al cargar insumos de matriz - " & er.Message.ToString, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bolError = True
        Finally
            dapIns.Dispose()
            If Not (dasIns Is Nothing) Then dasIns.Dispose()
            ' The connection is closed in every case; the data is already copied into the DataSet
            ' by Fill.
            cnnBDIns.Close()
            cnnBDIns.Dispose()
        End Try
    End Sub
End Class
