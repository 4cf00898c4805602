' Copies a closed account's detail and payment rows into archive tables, and lets an authorized
' user swap the payment code of a closed, paid account while logging the change. Exhibe_Cta2,
' Exhibe_Cdx2 and Exhibe_Pag2 load rows by intPtr into davCta2, davCdx2 and davPag2. The
' Verificar_ routines then coerce each column in place to text, integer or decimal defaults and
' format the date column into strFechaG. Registrar_Cardex and Registar_Pago build positional
' INSERTs keyed by intPtrNvo, which Leer_Ptr looks up by strFolTxt, and every write runs through
' Actualiza_datos on cnnBDCta. Class-level fields such as intI, intJ, strFechaG, strCta and
' strDatos are shared, so each step reads what the step before it left.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports DPFPShrNET.DPFPFingerIndex
Imports DPFPShrNET
Imports DPFPGuiNET

Partial Public Class frmPdv_AuditoriaCuentasCerr
    Inherits System.Windows.Forms.Form

#Region "Declara variables - Inicio"

#Region "Constructor de Datos de Cuenta"

    ''' <summary>
    ''' Walks columns 1 to 43 of the first row of davCta2, so davCta2 must already hold at least one
    ''' row; column 0 is never touched. A value that cannot be converted becomes "" for text columns
    ''' and 0 for integer or decimal columns, and every column from 1 to 43 falls into exactly one
    ''' case.
    ''' </summary>
    Private Sub Verificar_Cta()
        intJ = 1
        Do While intJ <= 43
            Select Case intJ
                Case 1, 3, 4, 7, 8, 9, 14, 16, 17, 18, 20, 22, 23, 34, 38, 39, 40
                    Try
                        ' A null or unconvertible value makes this assignment throw, and the catch
                        ' substitutes the default for the column's kind.
                        strX = davCta2.Item(0).Item(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    ' The cleaned value is written back into the in-memory row, not the database,
                    ' so later reads of the same view see it.
                    davCta2.Item(0).Item(intJ) = strX
                Case 5, 6, 15, 19, 21, 35, 36, 37
                    Try
                        intX = davCta2.Item(0).Item(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCta2.Item(0).Item(intJ) = intX
                Case 10, 11, 12, 13, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 42, 43
                    Try
                        decX = davCta2.Item(0).Item(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCta2.Item(0).Item(intJ) = decX
                Case 2
                    Try
                        ' Column 2 is not written back; its text (four-digit year, month, day, a
                        ' space, then 24-hour time) is only left in strFechaG, and if formatting
                        ' throws, the current time is used.
                        strFechaG = Format(davCta2.Item(0).Item(intJ), "yyyyMMdd HH:mm:ss").ToString()
                    Catch ex As Exception
                        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()
                    End Try
                Case 41
                    ' Column 41 is always overwritten with mEmp, whatever was loaded.
                    davCta2.Item(0).Item(intJ) = mEmp
            End Select
            intJ = intJ + 1
        Loop
    End Sub
#End Region

#Region "Leer la última Cuenta cerrada"
    ''' <summary>
    ''' Finds the PdvCtaCer row whose PdvCta_FolTxt equals strFolTxt and keeps its first column in
    ''' intPtrNvo, the key the archive INSERTs put first. With no match, intPtrNvo keeps its
    ''' previous value; a null or non-32-bit first column gives 0; if several rows match, only the
    ''' first one read is used.
    ''' </summary>
    Private Sub Leer_Ptr()
        '|=============== Buscar último registro de CtaCer ==============|
        Try
            cnnBDPtr.ConnectionString = modstrcnnBDPdv
            cnnBDPtr.Open()
            strPtr = "SELECT * FROM PdvCtaCer WHERE PdvCta_FolTxt = " & PreparaStr(strFolTxt)
            cmdPtr = New SqlCommand(strPtr, cnnBDPtr)
            dapPtr.SelectCommand = New SqlCommand(strPtr, cnnBDPtr)
            darPtr = cmdPtr.ExecuteReader
            If darPtr.HasRows Then
                If darPtr.Read Then
                    Try
                        intPtrNvo = darPtr.GetInt32(0)
                    Catch ex As Exception
                        intPtrNvo = 0
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPtr.Dispose()
            dapPtr.Dispose()
            ' darPtr can be Nothing when no reader was created, hence the check before Close.
            If Not darPtr Is Nothing Then darPtr.Close()
            cnnBDPtr.Close()
            cnnBDPtr.Dispose()
        End Try
    End Sub
#End Region

#Region "Grabar Cardex de Cuenta"
    ''' <summary>
    ''' Copies each detail row of the account into PdvCdxCer under intPtrNvo, so intPtrNvo must
    ''' already be set and cnnBDCta open. The pass count comes from davCdx but the values come from
    ''' davCdx2, so davCdx2 needs at least as many rows as davCdx.
    ''' </summary>
    Private Sub Registrar_Cardex()
        ' intI is a class field, not a local: Verificar_Cdx reads it to choose the row, so nothing
        ' inside the loop may change it.
        For intI = 0 To davCdx.Count - 1
            ' Must precede Verificar_Cdx, which cleans the davCdx2 this call refills on every
            ' pass.
            Exhibe_Cdx2()
            Verificar_Cdx()
            ' With no column list, PdvCdxCer's columns must be, in order: the new key, source
            ' column 2, the date text of column 3, then source columns 4 to 33, which is 33
            ' values. Source columns 0 and 1 are not copied, and strFechaG is the value
            ' Verificar_Cdx has just set for this row.
            strCta = "INSERT INTO PdvCdxCer VALUES (" & PreparaStr(intPtrNvo) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(2)) & "," &
                        PreparaStr(strFechaG) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(4)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(5)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(6)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(7)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(8)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(9)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(10)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(11)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(12)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(13)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(14)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(15)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(16)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(17)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(18)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(19)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(20)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(21)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(22)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(23)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(24)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(25)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(26)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(27)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(28)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(29)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(30)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(31)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(32)) & "," &
                        PreparaStr(davCdx2.Item(intI).Item(33)) &
                        ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            ' Actualiza_datos reads the SQL from strDatos, so it is assigned just before the call;
            ' a failed row shows its error and the loop goes on to the next row.
            strDatos = strCta
            Actualiza_datos()
        Next intI
    End Sub

#End Region

#Region "Constructor del registro de Cardex de la cuenta"
    ''' <summary>
    ''' Cleans columns 1 to 33 of row intI of davCdx2 in place, as Verificar_Cta does for the
    ''' account row. Column 1 matches no case and stays as loaded, and column 3 is only formatted
    ''' into strFechaG, replacing any earlier value.
    ''' </summary>
    Private Sub Verificar_Cdx()
        intJ = 1
        Do While intJ <= 33
            Select Case intJ
                Case 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try
                        strX = davCdx2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCdx2.Item(intI).Item(intJ) = strX
                Case 6
                    Try
                        intX = davCdx2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCdx2.Item(intI).Item(intJ) = intX
                Case 8, 9, 10, 15, 28, 31, 32, 33
                    Try
                        decX = davCdx2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCdx2.Item(intI).Item(intJ) = decX
                Case 3
                    Try
                        strFechaG = Format(davCdx2.Item(intI).Item(intJ), "yyyyMMdd HH:mm:ss").ToString()
                    Catch ex As Exception
                        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()
                    End Try
            End Select
            intJ = intJ + 1
        Loop

    End Sub
#End Region

#Region "Grabar Pagos de la Cuenta"
    ''' <summary>
    ''' Same copy as Registrar_Cardex, for payments. Each pass reloads davPag2 from PdvPag by
    ''' intPtr, cleans row intI and inserts it into PdvPagCer under intPtrNvo. The count comes from
    ''' davPag, so davPag2 needs at least that many rows.
    ''' </summary>
    Private Sub Registar_Pago()
        For intI = 0 To davPag.Count - 1
            Exhibe_Pag2()
            Verificar_Pag()
            ' 18 values in table order: the new key, source column 2, the date text of column 3,
            ' then source columns 4 to 18; columns 0 and 1 are dropped.
            strCta = "INSERT INTO PdvPagCer VALUES (" & PreparaStr(intPtrNvo) & "," &
                        PreparaStr(davPag2.Item(intI).Item(2)) & "," &
                        PreparaStr(strFechaG) & "," &
                        PreparaStr(davPag2.Item(intI).Item(4)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(5)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(6)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(7)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(8)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(9)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(10)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(11)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(12)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(13)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(14)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(15)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(16)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(17)) & "," &
                        PreparaStr(davPag2.Item(intI).Item(18)) & ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next intI
    End Sub
#End Region

#Region "Constructor del registro de Pago"
    ''' <summary>
    ''' Cleans payment row intI. Column 1 matches no case and is left as loaded, column 6 is the
    ''' only integer column, columns 14 to 16 are decimals, and column 3 only sets strFechaG for the
    ''' INSERT that follows.
    ''' </summary>
    Private Sub Verificar_Pag()
        intJ = 1
        Do While intJ <= 18
            Select Case intJ
                Case 2, 4, 5, 7, 8, 9, 10, 11, 12, 13, 17, 18
                    Try
                        strX = davPag2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davPag2.Item(intI).Item(intJ) = strX
                Case 6
                    Try
                        intX = davPag2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davPag2.Item(intI).Item(intJ) = intX
                Case 14, 15, 16
                    Try
                        decX = davPag2.Item(intI).Item(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davPag2.Item(intI).Item(intJ) = decX
                Case 3
                    Try
                        strFechaG = Format(davPag2.Item(intI).Item(intJ), "yyyyMMdd HH:mm:ss").ToString()
                    Catch ex As Exception
                        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()
                    End Try
            End Select
            intJ = intJ + 1
        Loop
    End Sub
#End Region

#Region "Exhibir datos de la cuenta buscada ( PdvCta )"

    ''' <summary>
    ''' Fills davCta2 with the PdvCta rows whose PdvCta_Con equals intPtr. If the query fails, the
    ''' error is shown and davCta2 keeps whatever it held before, because it is assigned only after
    ''' Fill succeeds.
    ''' </summary>
    Private Sub Exhibe_Cta2()
        '---------------------------------------------------------------------
        '---                 S E L E C C I O N A R    D A T O S
        '---------------------------------------------------------------------
        Try
            cnnBDCta2.ConnectionString = modstrcnnBDPdv
            cnnBDCta2.Open()
            strCta2 = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr)
            dapCta2.SelectCommand = New SqlCommand(strCta2, cnnBDCta2)
            dasCta2 = New DataSet()
            dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")
            If Not dasCta2 Is Nothing Then
                davCta2 = New DataView()
                ' The view wraps the filled table, and disposing the dataset in Finally does not
                ' clear its tables, so the view stays readable afterwards.
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta2.Dispose()
            dasCta2.Dispose()
            cnnBDCta2.Close()
            cnnBDCta2.Dispose()
        End Try
    End Sub

#End Region

#Region "Exhibir datos de la cuenta buscada ( PdvCdx )"

    ''' <summary>
    ''' Same load for detail rows: the PdvCdx rows whose PdvCdx_Ptr equals intPtr go into davCdx2,
    ''' which Verificar_Cdx and Registrar_Cardex index by intI.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        '---------------------------------------------------------------------
        '---                 S E L E C C I O N A R    D A T O S
        '---------------------------------------------------------------------
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(intPtr)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView()
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

#End Region

#Region "Exhibir datos de la cuenta buscada ( PdvPag )"

    ''' <summary>
    ''' Same load for payments: the PdvPag rows whose PdvPag_Ptr equals intPtr go into davPag2 for
    ''' Verificar_Pag and Registar_Pago.
    ''' </summary>
    Private Sub Exhibe_Pag2()
        '---------------------------------------------------------------------
        '---                 S E L E C C I O N A R    D A T O S
        '---------------------------------------------------------------------
        Try
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            strPag2 = "SELECT * FROM PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
            dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)
            dasPag2 = New DataSet()
            dapPag2.Fill(dasPag2, "tabPag2")
            datPag2 = dasPag2.Tables("tabPag2")
            If Not dasPag2 Is Nothing Then
                davPag2 = New DataView()
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag2.Dispose()
            dasPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub

#End Region

#Region "Grabar datos de la nueva cuenta (PdvCta)"
    ''' <summary>
    ''' Reset to False when Actualiza_datos starts and set True only after ExecuteNonQuery returns,
    ''' so btnGrabar_Click can tell whether its UPDATE reached the database.
    ''' </summary>
    Private blnDatosOk As Boolean
    ''' <summary>
    ''' Runs on cnnBDCta, which the caller must already have opened. Errors are shown and not
    ''' rethrown, so a failed row does not stop a copy loop; blnDatosOk says whether it ran.
    ''' </summary>
    Private Sub Actualiza_datos()
        '---------------------------------------------------------------------
        '---------------      G r a b a r    D a t o s    ---------------
        '------------------------      P d v    C t a    -----------------
        '---------------------------------------------------------------------
        blnDatosOk = False
        Try
            ' If cnnBDCta is not open, ExecuteNonQuery throws, the message is shown and blnDatosOk
            ' stays False.
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
            blnDatosOk = True
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#End Region

#Region "Mostrar detalle de la nota - pago efectuado"
    ''' <summary>
    ''' Requires character 113 of mVecEmp, counting from 1, to be "1"; otherwise Exhibir_Mensaje
    ''' shows a not-authorized message and nothing is read. When allowed, the current row's code and
    ''' name become strPlu1 and strNo1, the before values Grabar_AudApm logs, and strPluX is the
    ''' code btnGrabar_Click compares against.
    ''' </summary>
    Private Sub grdPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPag.Click
        If Mid(mVecEmp, 113, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Else
            If davPag.Count > 0 Then
                Try
                    ' Each cell is read in its own Try, so one missing or null cell falls back to
                    ' 0 or "" without losing the others.
                    intPtrPag = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PtrPag").Value
                Catch ex As Exception
                    intPtrPag = 0
                End Try
                Try
                    strPluX = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value
                Catch ex As Exception
                    strPluX = ""
                End Try
                strPlu1 = strPluX
                Try
                    ' Trim is called on the raw cell value; a null cell makes the call fail,
                    ' leaving an empty name.
                    strNomC = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value.Trim
                Catch ex As Exception
                    strNomC = ""
                End Try
                strNo1 = strNomC
            End If
            ' Clearing mPlu makes btnGrabar_Click do nothing until a new code is chosen for this
            ' selection; it is cleared even when the grid has no rows.
            mPlu = ""
        End If
    End Sub

#End Region

#Region "BOTON PARA GRABAR CAMBIO PLU "
    ''' <summary>
    ''' Acts only when mPlu is set and differs from the selected row's strPluX, and only after the
    ''' user confirms a dialog whose default button is No.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If mPlu <> "" Then
            If mPlu <> strPluX Then
                Beep()
                Respuesta = MessageBox.Show("DESEA SUSTITUIR LA FORMA DE PAGO ?." & Chr(13) & strPluX & "  por  " & mPlu & "  ? " & Chr(13) & "Es una cuenta cerrada y COBRADA." & Chr(13) & Chr(13) & "Confirmar...",
                                             "IMPORTANTE:  Modificar forma de pago.", MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                ' Yes in the DialogResult returned by MessageBox has the same value as
                ' MsgBoxResult.Yes, so this comparison holds.
                If Respuesta = MsgBoxResult.Yes Then
                    ' The connection stays open across both the UPDATE and the audit INSERT,
                    ' because Actualiza_datos only uses cnnBDCta and does not open it.
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()
                    ' The short name gets at most 40 characters: a 45-character mNomPlu is cut to
                    ' its first 40, while PdvPag_NomL keeps all 45.
                    If Len(mNomPlu) > 40 Then
                        strNomC = Mid(mNomPlu, 1, 40)
                    Else
                        strNomC = mNomPlu
                    End If
                    Dim blnPagoOk As Boolean = False
                    Try
                        '---------------------------------------------------------------------
                        '---        G r a b a     C a b e c e r a    D e l     P a g o     ---
                        '---------------------------------------------------------------------
                        strCta = "UPDATE PdvPag SET " &
                                    "PdvPag_Plu = " & PreparaStr(mPlu) & " ," &
                                    "PdvPag_NomL = " & PreparaStr(mNomPlu) & " ," &
                                    "PdvPag_NomC = " & PreparaStr(strNomC) &
                                    " WHERE PdvPag_Con = " & PreparaStr(intPtrPag)

                        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                        strDatos = strCta
                        ' These are the after values for the audit row and are set before the
                        ' UPDATE runs.
                        strPlu2 = mPlu
                        strNo2 = mNomPlu
                        Actualiza_datos()
                        blnPagoOk = blnDatosOk
                        ' Must run before cnnBDCta is closed below, since the audit insert goes
                        ' through the same connection; only a change that was saved is logged.
                        If blnPagoOk Then Grabar_AudApm()
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    cnnBDCta.Close()
                    cnnBDCta.Dispose()
                    ' The grid is set only when the UPDATE succeeded; Actualiza_datos has already
                    ' shown the error otherwise.
                    If blnPagoOk Then
                        ' Only the displayed row changes; the grid is not reloaded from the
                        ' database.
                        grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value = mPlu
                        grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value = mNomPlu
                    End If
                    Beep()
                End If
            End If
        End If
    End Sub
#End Region

#Region "Graba Auditoria de Cambios de plu en la cuenta cerrada"
    ''' <summary>
    ''' Adds one PdvApm row recording this account's payment-code change. strPlu1 and strNo1 from
    ''' grdPag_Click are the before values, strPlu2 and strNo2 from btnGrabar_Click are the after
    ''' values, alongside mEmp and the account fields held by the form. It overwrites strCta,
    ''' strDatos and strFechaG and needs cnnBDCta open.
    ''' </summary>
    Private Sub Grabar_AudApm()
        ' The timestamp comes from datFec, not the current time, in the same text layout the copy
        ' routines use.
        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString()
        Try
            '-------------------------------------------------------------------------------------------------------------
            strCta = "INSERT INTO PdvApm VALUES (" & PreparaStr(intFolio) & "," & PreparaStr(strNumCta) & "," & PreparaStr(strPos) & "," &
                    PreparaStr(strLoc) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strHor) & "," & PreparaStr(strAbr) & "," & PreparaStr(strCaj) & "," &
                    PreparaStr(mEmp) & "," & PreparaStr(strPlu1) & "," & PreparaStr(strNo1) & "," & PreparaStr(strPlu2) & "," & PreparaStr(strNo2) & "," &
                    PreparaStr(decImp) & "," & PreparaStr(strFolTxt) & "," & PreparaStr(intPer) & ")"

            '-------------------------------------------------------------------------------------------------------------
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            ' Actualiza_datos shows its own errors and does not rethrow, so the empty Catch only
            ' absorbs failures while the statement is being built.
            strDatos = strCta
            Actualiza_datos()
        Catch exc As Exception
        End Try
    End Sub
#End Region

End Class
