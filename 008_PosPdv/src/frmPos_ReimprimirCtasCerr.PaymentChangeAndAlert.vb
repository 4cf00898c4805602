' Copies a closed account's kardex rows (PdvCdx) and payment rows (PdvPag) into the PdvCdxCer and
' PdvPagCer tables under the pointer intPtrNvo. It also lets the user swap the payment code on a
' closed, collected account, with confirmation and an audit row in PdvApm, and it e-mails alerts
' to employees whose aAut is 7 or 9. The methods share form fields rather than parameters: intI
' selects the current row, strFechaG carries the formatted date, and strDatos holds the SQL that
' Actualiza_datos runs on cnnBDCta. For each row, the Exhibe_*2 reload must run first, then the
' Verificar_* pass, then the INSERT is built. cnnBDCta must already be open whenever
' Actualiza_datos runs.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports ZipForge
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form
#Region "Data Adapters"

#End Region
#Region "Cuenta Table Adapters Dataset"

#End Region
#Region "Cardex Table Adapters Dataset"

#End Region

#Region "Pago Table Adapters Dataset"

#End Region

#Region "Empaques Dataset"

#End Region

    ''' <summary>
    ''' Writes one PdvCdxCer row per index of davCdx, with intI as the form-level row index that
    ''' Verificar_Cdx also reads. Column 1 is replaced by intPtrNvo, and column 3 is replaced by
    ''' strFechaG, which Verificar_Cdx has just set. Columns 2 and 4 to 33 are copied in order, so
    ''' the VALUES list must match the PdvCdxCer column order exactly.
    ''' </summary>
    Private Sub Registrar_Cardex()
        For intI = 0 To davCdx.Count - 1
            ' Reloads davCdx2 from PdvCdx on every pass, so the view read below always reflects
            ' the current database rows for intPtr.
            Exhibe_Cdx2()
            ' Must run before the INSERT is built, because it fills nulls with defaults and sets
            ' strFechaG; otherwise strFechaG would still hold the previous row's date.
            Verificar_Cdx()
            strCta = "INSERT INTO PdvCdxCer VALUES (" _
                 & PreparaStr(intPtrNvo) & "," _
                 & PreparaStr(davCdx2(intI)(2)) & "," _
                 & PreparaStr(strFechaG) & "," _
                 & PreparaStr(davCdx2(intI)(4)) & "," _
                 & PreparaStr(davCdx2(intI)(5)) & "," _
                 & PreparaStr(davCdx2(intI)(6)) & "," _
                 & PreparaStr(davCdx2(intI)(7)) & "," _
                 & PreparaStr(davCdx2(intI)(8)) & "," _
                 & PreparaStr(davCdx2(intI)(9)) & "," _
                 & PreparaStr(davCdx2(intI)(10)) & "," _
                 & PreparaStr(davCdx2(intI)(11)) & "," _
                 & PreparaStr(davCdx2(intI)(12)) & "," _
                 & PreparaStr(davCdx2(intI)(13)) & "," _
                 & PreparaStr(davCdx2(intI)(14)) & "," _
                 & PreparaStr(davCdx2(intI)(15)) & "," _
                 & PreparaStr(davCdx2(intI)(16)) & "," _
                 & PreparaStr(davCdx2(intI)(17)) & "," _
                 & PreparaStr(davCdx2(intI)(18)) & "," _
                 & PreparaStr(davCdx2(intI)(19)) & "," _
                 & PreparaStr(davCdx2(intI)(20)) & "," _
                 & PreparaStr(davCdx2(intI)(21)) & "," _
                 & PreparaStr(davCdx2(intI)(22)) & "," _
                 & PreparaStr(davCdx2(intI)(23)) & "," _
                 & PreparaStr(davCdx2(intI)(24)) & "," _
                 & PreparaStr(davCdx2(intI)(25)) & "," _
                 & PreparaStr(davCdx2(intI)(26)) & "," _
                 & PreparaStr(davCdx2(intI)(27)) & "," _
                 & PreparaStr(davCdx2(intI)(28)) & "," _
                 & PreparaStr(davCdx2(intI)(29)) & "," _
                 & PreparaStr(davCdx2(intI)(30)) & "," _
                 & PreparaStr(davCdx2(intI)(31)) & "," _
                 & PreparaStr(davCdx2(intI)(32)) & "," _
                 & PreparaStr(davCdx2(intI)(33)) & ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            ' Runs strDatos on cnnBDCta. A failed insert is only shown in a message box, and the
            ' loop goes on to the next row.
            Actualiza_datos()
        Next
    End Sub
    ''' <summary>
    ''' Normalises row intI of davCdx2 in place by column type: text columns become "" and column 6
    ''' becomes 0 when the value cannot be converted, which is the case for a database null. Decimal
    ''' columns fall back to 0.0. Column 1 is not touched because the caller replaces it.
    ''' </summary>
    Private Sub Verificar_Cdx()
        For intJ = 1 To 33
            Select Case intJ
                Case 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try
                        ' The conversion throws for DBNull, so the Catch is what turns a null into
                        ' the default value.
                        strX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    ' The value is written back so that PreparaStr later receives a typed,
                    ' non-null value instead of DBNull.
                    davCdx2(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCdx2(intI)(intJ) = intX
                Case 8, 9, 10, 15, 28, 31, 32, 33
                    Try
                        decX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        decX = 0.0
                    End Try
                    davCdx2(intI)(intJ) = decX
                Case 3
                    Try
                        ' Formats as "yyyyMMdd HH:mm:ss". If the value is null or not a date, the
                        ' current time is used instead, so a row is never inserted without a date.
                        strFechaG = Format(davCdx2(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Does the same job as Registrar_Cardex for payments: one PdvPagCer row per index of davPag,
    ''' with column 1 set to intPtrNvo, column 3 set to strFechaG, and columns 2 and 4 to 18 copied
    ''' in order.
    ''' </summary>
    Private Sub Registar_Pago()
        For intI = 0 To davPag.Count - 1
            Exhibe_Pag2()
            Verificar_Pag()
            strCta = "INSERT INTO PdvPagCer VALUES (" _
         & PreparaStr(intPtrNvo) & "," _
         & PreparaStr(davPag2(intI)(2)) & "," _
         & PreparaStr(strFechaG) & "," _
         & PreparaStr(davPag2(intI)(4)) & "," _
         & PreparaStr(davPag2(intI)(5)) & "," _
         & PreparaStr(davPag2(intI)(6)) & "," _
         & PreparaStr(davPag2(intI)(7)) & "," _
         & PreparaStr(davPag2(intI)(8)) & "," _
         & PreparaStr(davPag2(intI)(9)) & "," _
         & PreparaStr(davPag2(intI)(10)) & "," _
         & PreparaStr(davPag2(intI)(11)) & "," _
         & PreparaStr(davPag2(intI)(12)) & "," _
         & PreparaStr(davPag2(intI)(13)) & "," _
         & PreparaStr(davPag2(intI)(14)) & "," _
         & PreparaStr(davPag2(intI)(15)) & "," _
         & PreparaStr(davPag2(intI)(16)) & "," _
         & PreparaStr(davPag2(intI)(17)) & "," _
         & PreparaStr(davPag2(intI)(18)) & ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next
    End Sub
    ''' <summary>
    ''' Follows the same null-defaulting rules as Verificar_Cdx, applied to the 18 PdvPag columns:
    ''' column 6 is an integer, columns 14 to 16 are decimals, and column 3 is the date.
    ''' </summary>
    Private Sub Verificar_Pag()
        For intJ = 1 To 18
            Select Case intJ
                Case 2, 4, 5, 7, 8, 9, 10, 11, 12, 13, 17, 18
                    Try
                        strX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davPag2(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davPag2(intI)(intJ) = intX
                Case 14, 15, 16
                    Try
                        decX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        decX = 0.0
                    End Try
                    davPag2(intI)(intJ) = decX
                Case 3
                    Try
                        strFechaG = Format(davPag2(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads the PdvCta rows whose PdvCta_Con equals intPtr into davCta2 on a private connection.
    ''' On error a message is shown and davCta2 keeps whatever it held before.
    ''' </summary>
    Private Sub Exhibe_Cta2()
        Try
            cnnBDCta2.ConnectionString = modstrcnnBDPdv
            cnnBDCta2.Open()
            strCta2 = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr)
            dapCta2.SelectCommand = New SqlCommand(strCta2, cnnBDCta2)
            dasCta2 = New DataSet
            dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")
            If Not dasCta2 Is Nothing Then
                davCta2 = New DataView
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the query succeeded, so this connection is always closed after
            ' each call.
            dapCta2.Dispose()
            dasCta2.Dispose()
            cnnBDCta2.Close()
            cnnBDCta2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the PdvCdx rows for intPtr into davCdx2, opening and closing its own connection each
    ''' time it is called.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(intPtr)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the PdvPag rows for intPtr into davPag2. Errors are reported in the same way as in the
    ''' other Exhibe_*2 methods.
    ''' </summary>
    Private Sub Exhibe_Pag2()
        Try
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            strPag2 = "SELECT * FROM PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
            dapPag2.SelectCommand = New SqlCommand(strPag2, cnnBDPag2)
            dasPag2 = New DataSet
            dapPag2.Fill(dasPag2, "tabPag2")
            datPag2 = dasPag2.Tables("tabPag2")
            If Not dasPag2 Is Nothing Then
                davPag2 = New DataView
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag2.Dispose()
            dasPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Set by Actualiza_datos. Callers copy it immediately, because any later call resets it.
    ''' </summary>
    Private bolDatosOk As Boolean = False
    ''' <summary>
    ''' Errors are shown to the user and swallowed; bolDatosOk tells callers whether the statement
    ''' was applied.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' The flag is cleared first, so it is True only if this particular ExecuteNonQuery
        ' returned without throwing.
        bolDatosOk = False
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
            bolDatosOk = True
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub grdPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPag.Click

    End Sub

    ''' <summary>
    ''' Replaces the payment code strPluX with the newly chosen mPlu on the selected payment.
    ''' Nothing is written unless a code was chosen, it differs from the current one, and the user
    ''' answers Yes; the default button is No. In every case the selection controls are hidden
    ''' afterwards.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click

        If mPlu <> "" Then
            If mPlu <> strPluX Then
                Beep()
                Respuesta = MessageBox.Show("DESEA SUSTITUIR LA FORMA DE PAGO ?." & Chr(13) & strPluX & "  por  " & mPlu & "  ? " & Chr(13) & "Es una cuenta cerrada y COBRADA." _
                & Chr(13) & Chr(13) & "Confirmar...", "IMPORTANTE:  Modificar forma de pago.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()

                    ' The short name is limited to 40 characters. For example, a 55-character name
                    ' keeps only its first 40 characters, while the full name goes to PdvPag_NomL.
                    If Len(mNomPlu) > 40 Then
                        strNomC = Mid(mNomPlu, 1, 40)
                    Else
                        strNomC = mNomPlu
                    End If
                    Dim bolOk As Boolean = False
                    Try
                        strCta = "UPDATE PdvPag SET PdvPag_Plu = " & PreparaStr(mPlu) _
                            & " ,PdvPag_NomL = " & PreparaStr(mNomPlu) _
                            & " ,PdvPag_NomC = " & PreparaStr(strNomC) _
                            & " WHERE PdvPag_Con = " & PreparaStr(intPtrPag)
                        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                        strDatos = strCta
                        ' strPlu2 and strNo2 are the new values that Grabar_AudApm records next to
                        ' the old strPlu1 and strNo1.
                        strPlu2 = mPlu
                        strNo2 = mNomPlu
                        Actualiza_datos()
                        ' The result is copied before Grabar_AudApm runs, because its own
                        ' Actualiza_datos call resets bolDatosOk; a failed audit insert therefore
                        ' does not undo the grid update below.
                        bolOk = bolDatosOk
                        If bolOk Then
                            Grabar_AudApm()
                        End If
                    Catch ex As Exception
                    End Try
                    cnnBDCta.Close()
                    cnnBDCta.Dispose()

                    ' The grid row under the current cell is changed only after the database
                    ' update has succeeded, so the screen never shows a change that was not saved.
                    If bolOk Then
                        grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value = mPlu
                        grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value = mNomPlu
                    End If
                    Beep()
                End If
            End If
        End If

        lblPluPag.Text = ""
        lblPluPag.Visible = False
        btnGrabar.Visible = False
        btnLimp.Visible = False
    End Sub
    ''' <summary>
    ''' Inserts the audit row in PdvApm for a payment-code change, holding both the old and the new
    ''' code and name. It uses datFec formatted as "yyyyMMdd HH:mm:ss" and the cnnBDCta connection
    ''' that btnGrabar_Click has already opened.
    ''' </summary>
    Private Sub Grabar_AudApm()
        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
        Try

            strCta = "INSERT INTO PdvApm VALUES (" _
                         & PreparaStr(intFolio) & "," _
                         & PreparaStr(strNumCta) & "," _
                         & PreparaStr(strPos) & "," _
                         & PreparaStr(strLoc) & "," _
                         & PreparaStr(strFechaG) & "," _
                         & PreparaStr(strHor) & "," _
                         & PreparaStr(strAbr) & "," _
                         & PreparaStr(strCaj) & "," _
                         & PreparaStr(mEmp) & "," _
                         & PreparaStr(strPlu1) & "," _
                         & PreparaStr(strNo1) & "," _
                         & PreparaStr(strPlu2) & "," _
                         & PreparaStr(strNo2) & "," _
                         & PreparaStr(decImp) & "," _
                         & PreparaStr(strFolTxt) & "," _
                         & PreparaStr(intPer) & ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Discards the pending payment-code choice by hiding the same controls that btnGrabar_Click
    ''' hides, without writing anything.
    ''' </summary>
    Private Sub btnLimp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimp.Click
        lblPluPag.Text = ""
        lblPluPag.Visible = False
        btnGrabar.Visible = False
        btnLimp.Visible = False
    End Sub

    ''' <summary>
    ''' Sends an alert e-mail to each employee returned by vwEmp with aAut 7 or 9, in aCve order. An
    ''' e-mail is sent only when the employee has an address and a report vector that is not all
    ''' zeros.
    ''' </summary>
    Private Sub Enviar_Alerta()
        Carga_Cancelaciones()
        Cursor.Current = Cursors.WaitCursor
        ' Sets the global report selector that Enviar_EmailAlerta and related code read.
        modRep = 49
        strEmpX = "SELECT * FROM vwEmp " _
                             & " WHERE aAut = " & PreparaStr("7") _
                             & " OR aAut = " & PreparaStr("9") _
                             & " ORDER BY aCve"

        Exhibir_Emp()
        For intI = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intI)
                Try
                    strNumEmp = dr1("aCve")
                Catch ex As Exception
                    strNumEmp = ""
                End Try

                Try
                    strVecEmp = dr1("aVec")
                    ' Builds a 54-character vector from aVec by taking 39 characters from position
                    ' 11, 7 from position 100, and 4 each from positions 108 and 118 (39 + 7 + 4 +
                    ' 4 = 54). This matches the length of the fallback below.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As Exception
                    ' When aVec is missing, both vectors become all zeros, which means no alert is
                    ' sent to that employee.
                    strVecEmp = StrDup(200, "0")
                    strVecRep = StrDup(54, "0")
                End Try
                Try
                    strEmail1 = dr1("aEmail").trim
                Catch ex As Exception
                    strEmail1 = ""
                End Try
            Catch ex As Exception

            End Try

            If strEmail1 <> "" Then
                bolInter = False
                modNombreEmpresa = mNomEmp
                ' The zero string is built at the vector's actual length, so the check still works
                ' if a short aVec gives fewer than 54 characters. An empty vector is compared with
                ' an empty string and therefore also sends nothing.
                If strVecRep <> StrDup(Len(strVecRep), "0") Then
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub

End Class
