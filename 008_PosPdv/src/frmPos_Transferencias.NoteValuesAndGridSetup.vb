' Copies one note line's fields into shared form variables, either from dr2 through
' Asignar_Valores2 or from row intI of davCdxF through Asignar_Valores1dav, with a fallback for
' each field that cannot be read. Calcular_TotalNota overwrites the same decExtX and strVodX while
' summing the grid, so its call must not fall between a load and the use of those values.
' Actualiza_datos and Actualiza_datos2 both run the SQL text held in strDatos through cmdDatos and
' differ in who owns cnnBDCtaF's open state. Leer_Emp fills bolExisteEmp, mAut2 and strTur from
' the PdvEmp row keyed by mAbr2. The remaining methods set up the three grids, order grdCta's
' columns, and show a modal message before calling Grabar_ErrLogMsg.
Imports System.Data.SqlClient

Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    Private Sub Asignar_Valores2()
        ' Each field has its own Try, so a missing column or a failed conversion resets only that
        ' field to its default and the rest still load. A DBNull value fails on Trim or on the
        ' cast and also takes the default. dr2 must already point at the row to copy.
        Try : intPtrX = dr2("aCon")
        Catch ex As Exception : intPtrX = 0 : End Try
        ' A row without a usable date takes the current time, not the previous line's date.
        Try : datFec = dr2("aFec")
        Catch ex As Exception : datFec = Now : End Try
        Try : strHorX = dr2("aHor").Trim
        Catch ex As Exception : strHorX = "." : End Try
        Try : strPluX = dr2("aPlu")
        Catch ex As Exception : strPluX = "" : End Try
        Try : strNomLX = dr2("aNomPluL").Trim
        Catch ex As Exception : strNomLX = "" : End Try
        Try : strNomCX = dr2("aNomPluC").Trim
        Catch ex As Exception : strNomCX = "" : End Try
        Try : strPosX = dr2("aPos").Trim
        Catch ex As Exception : strPosX = "" : End Try
        Try : strMeoX = dr2("aOrd").Trim
        Catch ex As Exception : strMeoX = "" : End Try
        Try : strMeaX = dr2("aAbr").Trim
        Catch ex As Exception : strMeaX = "" : End Try
        Try : strLocX = dr2("aLoc").Trim
        Catch ex As Exception : strLocX = "1" : End Try
        Try : strNotX = dr2("aNot")
        Catch ex As Exception : strNotX = "1" : End Try
        Try : strVodX = dr2("aVod").Trim
        Catch ex As Exception : strVodX = "." : End Try
        ' CStr throws on DBNull, so a null send status becomes an empty string.
        Try : strStaEnvX = CStr(dr2("aStaEnv"))
        Catch ex As Exception : strStaEnvX = "" : End Try
        Try : decCanX = CDec(dr2("aCan"))
        Catch ex As Exception : decCanX = 0 : End Try
        Try : decUniX = CDec(dr2("aUni"))
        Catch ex As Exception : decUniX = 0 : End Try
        Try : decPre1 = CDec(dr2("aPre1"))
        Catch ex As Exception : decPre1 = 0 : End Try
        Try : decPre2 = CDec(dr2("aPre2"))
        Catch ex As Exception : decPre2 = 0 : End Try
        ' After this last price read, decExtX is computed rather than read. For example, aCan 3
        ' and aUni 12.50 give 37.50, and a failed read of either one gives 0.
        Try : decPre3 = CDec(dr2("aPre3"))
        Catch ex As Exception : decPre3 = 0 : End Try
        '-----------------------------------------------
        decExtX = decCanX * decUniX
        '-----------------------------------------------
        Try : strModX = dr2("aMod")
        Catch ex As Exception : strModX = "" : End Try
        Try : strGteCX = dr2("aGteCanc")
        Catch ex As Exception : strGteCX = "." : End Try
        Try : strHorCX = dr2("aHorCanc")
        Catch ex As Exception : strHorCX = "." : End Try
        Try : strMotCancX = dr2("aMca")
        Catch ex As Exception : strMotCancX = "." : End Try
        Try : strReoX = dr2("aReo")
        Catch ex As Exception : strReoX = "0" : End Try
        ' The fallback is 200 "0" characters, so mVecPlu keeps a fixed length even when aVec
        ' cannot be read.
        Try : mVecPlu = dr2("aVec")
        Catch ex As Exception : mVecPlu = StrDup(200, "0") : End Try
        Try : strVodImp = dr2("aVodImp")
        Catch ex As Exception : strVodImp = "0" : End Try

    End Sub

    ''' <summary>
    ''' Loads the same variables from row intI of davCdxF, which the caller must set first. The
    ''' column names differ (aPtr, aNomL, aMeo, aMotCanc), intPtrC also comes from aCve, and the
    ''' text forms aCan2, aUni2 and aExt2 are read too. decExtX comes from aExt and is not computed.
    ''' </summary>
    Private Sub Asignar_Valores1dav()
        ' ToString turns a DBNull into an empty string instead of failing. For text fields, a null
        ' therefore gives "" and not the Catch default; for example, a null aLoc gives "" rather
        ' than "1". Only a missing column or an intI outside davCdxF reaches the Catch.
        Try : intPtrC = davCdxF.Item(intI)("aCve").ToString
        Catch ex As Exception : intPtrC = 0 : End Try
        Try : intPtrX = davCdxF.Item(intI)("aPtr").ToString
        Catch ex As Exception : intPtrX = 0 : End Try
        Try : strPluX = davCdxF.Item(intI)("aPlu").ToString
        Catch ex As Exception : strPluX = "" : End Try
        Try : strNomLX = davCdxF.Item(intI)("aNomL").ToString
        Catch ex As Exception : strNomLX = "" : End Try
        ' The numeric fields skip ToString, so a null or non-numeric value fails the conversion
        ' and falls back to 0.
        Try : decCanX = davCdxF.Item(intI)("aCan")
        Catch ex As Exception : decCanX = 0 : End Try
        Try : decUniX = davCdxF.Item(intI)("aUni")
        Catch ex As Exception : decUniX = 0 : End Try
        Try : decExtX = davCdxF.Item(intI)("aExt")
        Catch ex As Exception : decExtX = 0 : End Try
        Try : strPosX = davCdxF.Item(intI)("aPos").ToString
        Catch ex As Exception : strPosX = "" : End Try
        Try : strMeaX = davCdxF.Item(intI)("aAbr").ToString
        Catch ex As Exception : strMeaX = "" : End Try
        Try : strMeoX = davCdxF.Item(intI)("aMeo").ToString
        Catch ex As Exception : strMeoX = "" : End Try
        Try : strLocX = davCdxF.Item(intI)("aLoc").ToString
        Catch ex As Exception : strLocX = "1" : End Try
        Try : strNotX = davCdxF.Item(intI)("aNot").ToString
        Catch ex As Exception : strNotX = "1" : End Try
        Try : strVodX = davCdxF.Item(intI)("aVod").ToString
        Catch ex As Exception : strVodX = "." : End Try
        Try : strHorX = davCdxF.Item(intI)("aHor").ToString
        Catch ex As Exception : strHorX = "." : End Try
        Try : strStaEnvX = davCdxF.Item(intI)("aStaEnv").ToString
        Catch ex As Exception : strStaEnvX = "" : End Try
        Try : strNomCX = davCdxF.Item(intI)("aNomC").ToString
        Catch ex As Exception : strNomCX = "" : End Try
        Try : strGteCX = davCdxF.Item(intI)("aGteCanc").ToString
        Catch ex As Exception : strGteCX = "." : End Try
        Try : strHorCX = davCdxF.Item(intI)("aHorCanc").ToString
        Catch ex As Exception : strHorCX = "." : End Try
        Try : strModX = davCdxF.Item(intI)("aMod").ToString
        Catch ex As Exception : strModX = "" : End Try
        Try : strCanX = davCdxF.Item(intI)("aCan2").ToString
        Catch ex As Exception : strCanX = "" : End Try
        Try : strUniX = davCdxF.Item(intI)("aUni2").ToString
        Catch ex As Exception : strUniX = "" : End Try
        Try : strExtX = davCdxF.Item(intI)("aExt2").ToString
        Catch ex As Exception : strExtX = "" : End Try
        Try : strMotCancX = davCdxF.Item(intI)("aMotCanc").ToString
        Catch ex As Exception : strMotCancX = "." : End Try
        Try : strReoX = davCdxF.Item(intI)("aReo").ToString
        Catch ex As Exception : strReoX = "0" : End Try
        Try : strVodImp = davCdxF.Item(intI)("aVodImp").ToString
        Catch ex As Exception : strVodImp = "0" : End Try

    End Sub
    '================================================================================================================================
    Private Sub Calcular_TotalNota()

        ' The total starts at zero on each call, so repeated calls do not add up.
        decTot = 0

        ' The count comes from davCdxF, but the values come from grdCdxF, so each grid row must
        ' match the view row at the same index. A row index the grid lacks throws and is caught;
        ' the row then counts as 0 with Vod ".".
        For intN = 0 To davCdxF.Count - 1
            Try : decExtX = grdCdxF.Rows(intN).Cells("Ext2").Value
            Catch ex As Exception : decExtX = 0 : End Try
            Try : strVodX = grdCdxF.Rows(intN).Cells("Vod").Value
            Catch ex As Exception : strVodX = "." : End Try
            ' Only rows whose Vod is exactly "V" are left out. For example, rows with Ext2 10, 5
            ' (marked "V") and 7 total 17.
            If strVodX <> "V" Then decTot += decExtX
        Next

        ' The total is kept in mdecTotCta; decTot holds the same value after the call.
        mdecTotCta = decTot

    End Sub
    '================================================================================================================================
    Private Sub Actualiza_datos()

        Try
            ' This version opens, uses and disposes its own connection for one statement in
            ' strDatos. strDatos must be set before the call. Any exception is passed on to the
            ' caller, so a failed update is reported.
            cnnBDCtaF.ConnectionString = modstrcnnBDPdv
            cnnBDCtaF.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCtaF)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Throw keeps the original stack trace. The Finally still runs before the exception
            ' reaches the caller.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCtaF.Close()
            cnnBDCtaF.Dispose()
        End Try

    End Sub
    '================================================================================================================================
    Private Sub Actualiza_datos2()

        Try
            ' This version neither opens nor closes cnnBDCtaF, so the caller must already have it
            ' open. This lets several statements share one connection. Errors are passed on to the
            ' caller, so a failed statement is reported.
            cmdDatos = New SqlCommand(strDatos, cnnBDCtaF)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' cnnBDCtaF stays open whether the statement succeeds or fails, so closing it is up to
            ' the caller.
            Throw
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub
    '================================================================================================================================
    Private Sub Leer_Emp()

        Try
            ' These defaults are set before the query, so when no row matches, bolExisteEmp stays
            ' False and strTur stays "0".
            bolExisteEmp = False : strTur = "0"
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' PreparaStr turns mAbr2 into the literal that is joined into the WHERE clause.
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(mAbr2)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows = True Then
                If darPdv.Read = True Then
                    ' The values are read by column position under SELECT *: position 4 goes to
                    ' mAut2 and position 8 to strTur, so they depend on PdvEmp's column order.
                    ' GetString throws on a null or non-text value, which falls back to "" and
                    ' "0".
                    Try : mAut2 = darPdv.GetString(4).Trim
                    Catch ex As Exception : mAut2 = "" : End Try
                    Try : strTur = darPdv.GetString(8).Trim
                    Catch ex As Exception : strTur = "0" : End Try
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            ' A connection or query error is rethrown after the Finally has released the command,
            ' reader and connection.
            Throw
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' The reader is closed before its connection. The Nothing check covers a reader that
            ' was never assigned.
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub
    '================================================================================================================================
    Private Sub Asignar_PrmGrdCta()

        ' Rows alternate with WhiteSmoke, selecting a cell selects the whole row, and users cannot
        ' edit, resize or add rows. RowTemplate.Height affects only rows created after it is set,
        ' so this must run before the grid is filled.
        Dim dgvStyle1 As New DataGridViewCellStyle

        dgvStyle1.BackColor = Drawing.Color.WhiteSmoke
        grdCta.AlternatingRowsDefaultCellStyle = dgvStyle1
        grdCta.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCta.RowHeadersVisible = False
        grdCta.ColumnHeadersVisible = True
        grdCta.BorderStyle = BorderStyle.Fixed3D
        grdCta.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCta.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCta.ReadOnly = True
        grdCta.AllowUserToResizeColumns = False
        grdCta.AllowUserToResizeRows = False
        grdCta.AllowUserToAddRows = False
        grdCta.RowTemplate.Height = 30

    End Sub
    '================================================================================================================================
    Private Sub Asignar_PrmGrdCdxF()

        ' These are the same settings as grdCta, applied to grdCdxF, the grid that
        ' Calcular_TotalNota reads.
        Dim dgvStyle1 As New DataGridViewCellStyle

        dgvStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        grdCdxF.AlternatingRowsDefaultCellStyle = dgvStyle1
        grdCdxF.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdxF.RowHeadersVisible = False
        grdCdxF.ColumnHeadersVisible = True
        grdCdxF.BorderStyle = BorderStyle.Fixed3D
        grdCdxF.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdxF.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdxF.ReadOnly = True
        grdCdxF.AllowUserToResizeColumns = False
        grdCdxF.AllowUserToResizeRows = False
        grdCdxF.AllowUserToAddRows = False
        grdCdxF.RowTemplate.Height = 30

    End Sub
    '================================================================================================================================
    Private Sub Asignar_PrmGrdCdxD()

        ' These are the same settings again for grdCdxD, so a change meant for all three grids
        ' must be made in each method.
        Dim dgvStyle1 As New DataGridViewCellStyle

        dgvStyle1.BackColor = Drawing.Color.WhiteSmoke
        grdCdxD.AlternatingRowsDefaultCellStyle = dgvStyle1
        grdCdxD.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdxD.RowHeadersVisible = False
        grdCdxD.ColumnHeadersVisible = True
        grdCdxD.BorderStyle = BorderStyle.Fixed3D
        grdCdxD.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdxD.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdxD.ReadOnly = True
        grdCdxD.AllowUserToResizeColumns = False
        grdCdxD.AllowUserToResizeRows = False
        grdCdxD.AllowUserToAddRows = False
        grdCdxD.RowTemplate.Height = 30

    End Sub
    '================================================================================================================================
    Private Sub Ordenar_ColumnasCta()

        With Me.grdCta
            ' DisplayIndex changes only the on-screen order, so code that reads cells by column
            ' name is not affected. Columns.Item throws if a name does not exist in the grid.
            .Columns.Item("Cta").DisplayIndex = 0
            .Columns.Item("Hora").DisplayIndex = 1
            .Columns.Item("MinEsp").DisplayIndex = 2
            .Columns.Item("NomCta").DisplayIndex = 3
            ' The designer names this column "Posc"; Mono looks column names up by case.
            .Columns.Item("Posc").DisplayIndex = 4
            .Columns.Item("Per").DisplayIndex = 5
            .Columns.Item("NotC").DisplayIndex = 6
            .Columns.Item("LocC").DisplayIndex = 7
            .Columns.Item("AbrC").DisplayIndex = 8
            .Columns.Item("NomC").DisplayIndex = 9
            .Columns.Item("Fec").DisplayIndex = 10
        End With

    End Sub
    '================================================================================================================================
    Private Sub Exhibir_Mensaje()

        ' ShowDialog blocks until the message form is closed. A form shown this way is not
        ' disposed on close, hence the explicit Dispose. Grabar_ErrLogMsg runs only after the user
        ' has dismissed the dialog.
        Cursor.Current = Cursors.WaitCursor
        Dim frmMensaje As New frmPos_Mensaje
        frmMensaje.ShowDialog()
        frmMensaje.Dispose()
        Cursor.Current = Cursors.Default
        Call Grabar_ErrLogMsg()

    End Sub
    '================================================================================================================================
End Class
