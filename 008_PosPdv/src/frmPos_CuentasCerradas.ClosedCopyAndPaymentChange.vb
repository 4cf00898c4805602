' Copies a closed account's item and payment rows into the closed-account tables, and lets an
' authorised user swap the payment form on an account that is already closed and paid. Leer_Ptr
' finds the closed-account key, then Registrar_Cardex and Registar_Pago reload the source rows
' through Exhibe_Cdx2 or Exhibe_Pag2 on each pass, fill gaps with Verificar_Cdx or Verificar_Pag,
' build an INSERT and run it through Actualiza_datos. Actualiza_datos never opens cnnBDCta, so
' that connection must be open before any insert or update runs. For a payment change,
' grdPag_Click stores the chosen row in shared fields and shows the save button. btnGrabar_Click
' then rewrites PdvPag, recomputes the PdvCta totals and logs the change.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Drawing.Image
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

#Region " Procedimientos de lectura, escritura o asignación "
    Private Sub Leer_Ptr()
        ' Errors are swallowed, so when no row matches strFolTxt or the read fails, intPtrNvo
        ' keeps its earlier value. Only the first column of the first row is used, and a
        ' non-integer value there gives 0.
        Try
            cnnBDPtr.ConnectionString = modstrcnnBDPdv
            cnnBDPtr.Open()
            strPtr = "SELECT * FROM PdvCtaCer WHERE PdvCta_FolTxt = " + PreparaStr(strFolTxt)
            cmdPtr = New SqlCommand(strPtr, cnnBDPtr)
            dapPtr.SelectCommand = New SqlCommand(strPtr, cnnBDPtr)
            darPtr = cmdPtr.ExecuteReader()
            If darPtr.HasRows = True Then
                If darPtr.Read Then
                    Try
                        intPtrNvo = darPtr.GetInt32(0)
                    Catch ex As Exception
                        intPtrNvo = 0
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPtr.Dispose()
            dapPtr.Dispose()
            If darPtr IsNot Nothing Then darPtr.Close()
            cnnBDPtr.Close()
            cnnBDPtr.Dispose()
        End Try
    End Sub
    Private Sub Registrar_Cardex()
        ' The number of inserts follows davCdx.Count, but the values come from row intI of
        ' davCdx2, which Exhibe_Cdx2 reloads from PdvCdx for intPtr on every pass.
        For intI = 0 To davCdx.Count - 1
            Exhibe_Cdx2()
            Verificar_Cdx()
            ' The 33 values follow the target table's column order: the new key intPtrNvo, source
            ' column 2, the date from Verificar_Cdx, then source columns 4 to 33. Source columns 0
            ' and 1 are not copied, and a blank string reaches the table as NULL through
            ' PreparaStr.
            strCta = "INSERT INTO PdvCdxCer VALUES (" + PreparaStr(intPtrNvo) + "," + PreparaStr(davCdx2.Item(intI)(2)) + "," + PreparaStr(strFechaG) + "," + PreparaStr(davCdx2.Item(intI)(4)) + "," + PreparaStr(davCdx2.Item(intI)(5)) + "," + PreparaStr(davCdx2.Item(intI)(6)) + "," + PreparaStr(davCdx2.Item(intI)(7)) + "," + PreparaStr(davCdx2.Item(intI)(8)) + "," + PreparaStr(davCdx2.Item(intI)(9)) + "," + PreparaStr(davCdx2.Item(intI)(10)) + "," + PreparaStr(davCdx2.Item(intI)(11)) + "," + PreparaStr(davCdx2.Item(intI)(12)) + "," + PreparaStr(davCdx2.Item(intI)(13)) + "," + PreparaStr(davCdx2.Item(intI)(14)) + "," + PreparaStr(davCdx2.Item(intI)(15)) + "," + PreparaStr(davCdx2.Item(intI)(16)) + "," + PreparaStr(davCdx2.Item(intI)(17)) + "," + PreparaStr(davCdx2.Item(intI)(18)) + "," + PreparaStr(davCdx2.Item(intI)(19)) + "," + PreparaStr(davCdx2.Item(intI)(20)) + "," + PreparaStr(davCdx2.Item(intI)(21)) + "," + PreparaStr(davCdx2.Item(intI)(22)) + "," + PreparaStr(davCdx2.Item(intI)(23)) + "," + PreparaStr(davCdx2.Item(intI)(24)) + "," + PreparaStr(davCdx2.Item(intI)(25)) + "," + PreparaStr(davCdx2.Item(intI)(26)) + "," + PreparaStr(davCdx2.Item(intI)(27)) + "," + PreparaStr(davCdx2.Item(intI)(28)) + "," + PreparaStr(davCdx2.Item(intI)(29)) + "," + PreparaStr(davCdx2.Item(intI)(30)) + "," + PreparaStr(davCdx2.Item(intI)(31)) + "," + PreparaStr(davCdx2.Item(intI)(32)) + "," + PreparaStr(davCdx2.Item(intI)(33)) + ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next
    End Sub
    ''' <summary>
    ''' Each cell of the current row is rewritten in place with a typed default, so that the INSERT
    ''' never receives a null: "" for text columns, 0 for column 6 and 0 for the decimal columns. A
    ''' null cell cannot be assigned to a String, so the Catch supplies the default.
    ''' </summary>
    Private Sub Verificar_Cdx()
        For intJ = 1 To 33
            Select Case intJ
                Case 1
                    'SIn asignar porque es automático
                Case 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try
                        strX = davCdx2.Item(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCdx2.Item(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davCdx2.Item(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCdx2.Item(intI)(intJ) = intX
                Case 8, 9, 10, 15, 28, 31, 32, 33
                    Try
                        decX = davCdx2.Item(intI)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCdx2.Item(intI)(intJ) = decX
                ' Column 3 is not written back. It only sets strFechaG, formatted as "yyyyMMdd
                ' HH:mm:ss", and falls back to the current time when the cell is empty or not a
                ' date.
                Case 3
                    Try
                        strFechaG = Format(davCdx2.Item(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
            End Select
        Next
    End Sub
    Private Sub Registar_Pago()
        ' Works like Registrar_Cardex. The loop bound comes from davPag, while the values come
        ' from davPag2, which Exhibe_Pag2 reloads from PdvPag on each pass.
        For intI = 0 To davPag.Count - 1
            Exhibe_Pag2()
            Verificar_Pag()
            ' 18 values are sent: the new key, source column 2, the formatted date, then source
            ' columns 4 to 18.
            strCta = "INSERT INTO PdvPagCer VALUES (" + PreparaStr(intPtrNvo) + "," + PreparaStr(davPag2.Item(intI)(2)) + "," + PreparaStr(strFechaG) + "," + PreparaStr(davPag2.Item(intI)(4)) + "," + PreparaStr(davPag2.Item(intI)(5)) + "," + PreparaStr(davPag2.Item(intI)(6)) + "," + PreparaStr(davPag2.Item(intI)(7)) + "," + PreparaStr(davPag2.Item(intI)(8)) + "," + PreparaStr(davPag2.Item(intI)(9)) + "," + PreparaStr(davPag2.Item(intI)(10)) + "," + PreparaStr(davPag2.Item(intI)(11)) + "," + PreparaStr(davPag2.Item(intI)(12)) + "," + PreparaStr(davPag2.Item(intI)(13)) + "," + PreparaStr(davPag2.Item(intI)(14)) + "," + PreparaStr(davPag2.Item(intI)(15)) + "," + PreparaStr(davPag2.Item(intI)(16)) + "," + PreparaStr(davPag2.Item(intI)(17)) + "," + PreparaStr(davPag2.Item(intI)(18)) + ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next
    End Sub
    Private Sub Verificar_Pag()
        ' Works like Verificar_Cdx with the PdvPag layout. Column 6 is an integer, columns 14 to
        ' 16 are decimals and the rest are text, except for column 3, which sets strFechaG.
        For intJ = 1 To 18
            Select Case intJ
                Case 1
                    'SIn asignar porque es automático
                Case 2, 4, 5, 7, 8, 9, 10, 11, 12, 13, 17, 18
                    Try
                        strX = davPag2.Item(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davPag2.Item(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davPag2.Item(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davPag2.Item(intI)(intJ) = intX
                Case 14, 15, 16
                    Try
                        decX = davPag2.Item(intI)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davPag2.Item(intI)(intJ) = decX
                Case 3
                    Try
                        strFechaG = Format(davPag2.Item(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
            End Select
        Next
    End Sub
    Private Sub Exhibe_Cta2()
        ' Unlike the readers in the other file, this one rethrows, so a failed read stops the
        ' calling loop instead of leaving a stale view behind.
        Try
            cnnBDCta2.ConnectionString = modstrcnnBDPdv
            cnnBDCta2.Open()
            strCta2 = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(intPtr)
            dapCta2.SelectCommand = New SqlClient.SqlCommand(strCta2, cnnBDCta2)
            dasCta2 = New DataSet
            dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")
            If dasCta2 Is Nothing = False Then
                davCta2 = New DataView
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If
            '----------------------------------------------------------
        Catch ex As Exception
            Throw
        Finally
            dapCta2.Dispose()
            dasCta2.Dispose()
            cnnBDCta2.Close()
            cnnBDCta2.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Cdx2()
        ' Rethrows like Exhibe_Cta2. It is called once per row from Registrar_Cardex, so every
        ' pass opens and closes its own connection.
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM PdvCdx WHERE PdvCdx_Ptr = " + PreparaStr(intPtr)
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If dasCdx2 Is Nothing = False Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
            '----------------------------------------------------------
        Catch ex As Exception
            Throw
        Finally
            dapCdx2.Dispose()
            If dasCdx2 IsNot Nothing Then dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Pag2()
        ' Rethrows like Exhibe_Cta2, and each Registar_Pago pass opens and closes its own
        ' connection.
        Try
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            strPag2 = "SELECT * FROM PdvPag WHERE PdvPag_Ptr = " + PreparaStr(intPtr)
            dapPag2.SelectCommand = New SqlClient.SqlCommand(strPag2, cnnBDPag2)
            dasPag2 = New DataSet
            dapPag2.Fill(dasPag2, "tabPag2")
            datPag2 = dasPag2.Tables("tabPag2")
            If dasPag2 Is Nothing = False Then
                davPag2 = New DataView
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If
            '----------------------------------------------------------
        Catch ex As Exception
            Throw
        Finally
            dapPag2.Dispose()
            dasPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        ' The error is rethrown so that btnGrabar_Click's Catch can close cnnBDCta and report it.
        ' The connection is left open here for the next statement.
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datosCxc()
        ' Same as Actualiza_datos, but on cnnBDCxc, which must already be open.
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region " Rejillas "
    Private Sub grdPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPag.Click
        ' Character 113 of mVecEmp grants the right to change a payment form. Mid counts from 1.
        If Mid(mVecEmp, 113, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Else
            ' With no payment rows the fields below keep their earlier values, yet the label and
            ' buttons are still shown.
            If davPag.Count > 0 Then
                Try
                    intPtrPag = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PtrPag").Value
                Catch ex As Exception
                    intPtrPag = 0
                End Try
                Try
                    strPluX = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value
                Catch ex As Exception
                    strPluX = ""
                End Try

                ' strPlu1 and strNo1 keep the old code and name, and strPlu2 and strNo2 receive
                ' the new ones in btnGrabar_Click.
                strPlu1 = strPluX
                Try
                    strNomC = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value.Trim
                Catch ex As Exception
                    strNomC = ""
                End Try
                strNo1 = strNomC
                Try
                    decImp = grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Imp").Value
                Catch ex As Exception
                    decImp = 0
                End Try
            End If
            lblPluPag.Visible = True
            lblPluPag.Text = strPluX
            btnGrabar.Visible = True
            btnLimp.Visible = True
            ' mPlu is cleared and the save button disabled, so a click on btnGrabar does nothing
            ' until a new payment code is set.
            mPlu = ""
            btnGrabar.Enabled = False
        End If
    End Sub
#End Region

#Region " Botones "
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Nothing is written when no new code is set or when it equals the current one. Either
        ' way, the label and buttons are hidden at the end.
        If mPlu <> "" Then
            If mPlu <> strPluX Then
                Try
                    strPluF = Mid(strPluX, 1, 2)
                Catch ex As Exception
                End Try
                Try
                    strPluD = Mid(mPlu, 1, 2)
                Catch ex As Exception
                End Try

                Beep()

                ' The default button is the second one, so pressing Enter answers No.
                Respuesta = MessageBox.Show("DESEA SUSTITUIR LA FORMA DE PAGO ?." + Chr(13) + strPluX + "  por  " + mPlu + "  ? " + Chr(13) + "Es una cuenta cerrada y COBRADA." + Chr(13) + Chr(13) + "Confirmar...", "IMPORTANTE:  Modificar forma de pago.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()

                    ' The short name keeps the first 40 characters: a 45-character name loses its
                    ' last 5, while PdvPag_NomL stores it whole.
                    If Len(mNomPlu) > 40 Then
                        strNomC = Mid(mNomPlu, 1, 40)
                    Else
                        strNomC = mNomPlu
                    End If

                    Try
                        ' Only the single payment row whose PdvPag_Con equals intPtrPag is
                        ' changed.
                        strCta = "UPDATE PdvPag SET PdvPag_Plu = " + PreparaStr(mPlu) + " ,PdvPag_NomL = " + PreparaStr(mNomPlu) + " ,PdvPag_NomC = " + PreparaStr(strNomC) + " WHERE PdvPag_Con = " + PreparaStr(intPtrPag)
                        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

                        strDatos = strCta
                        ' These are set before the update so that Grabar_AudApm can record the new
                        ' values next to strPlu1 and strNo1.
                        strPlu2 = mPlu
                        strNo2 = mNomPlu

                        Actualiza_datos()

                        'Graba auditoría
                        Grabar_AudApm()

                        'Se capturan nuevamente los datos
                        strCta = "SELECT * FROM vwCta  WHERE aCon = " + PreparaStr(intPtr)
                        dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                        dasCta = New DataSet
                        dapCta.Fill(dasCta, "tabCta")
                        datCta = dasCta.Tables("tabCta")
                        If dasCta Is Nothing = False Then
                            davCta = New DataView
                            davCta = dasCta.Tables("tabCta").DefaultView

                            'Habrá que actualizar el saldo
                            Asigna_Valores9()
                            ' The account is reread from vwCta after the payment change, so
                            ' Asigna_Valores9 and Reasigna_Valores9 compute dec91 to dec99 from
                            ' the new payment form.
                            Reasigna_Valores9()

                            ' The nine totals are written back to the same account that vwCta was
                            ' read for.
                            strCta = "UPDATE PdvCta SET PdvCta_91 = " + PreparaStr(dec91) + " ,PdvCta_92 = " + PreparaStr(dec92) + " ,PdvCta_93 = " + PreparaStr(dec93) + " ,PdvCta_94 = " + PreparaStr(dec94) + " ,PdvCta_95 = " + PreparaStr(dec95) + " ,PdvCta_96 = " + PreparaStr(dec96) + " ,PdvCta_97 = " + PreparaStr(dec97) + " ,PdvCta_98 = " + PreparaStr(dec98) + " ,PdvCta_99 = " + PreparaStr(dec99) + " WHERE PdvCta_Con = " + PreparaStr(intPtr)
                            dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)

                            strDatos = strCta

                            Actualiza_datos()

                        End If
                    Catch ex As Exception
                        ' On any failure the connection is closed and the handler exits, which
                        ' skips the grid refresh and the security log.
                        cnnBDCta.Close()
                        cnnBDCta.Dispose()
                        MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    cnnBDCta.Close()
                    cnnBDCta.Dispose()
                    ' The grid is patched in place to show the new code and name, with no reload.
                    grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("PluPag").Value = mPlu
                    grdPag.Rows(grdPag.CurrentCell.RowIndex).Cells("Nom").Value = mNomPlu
                    strTipo = "M"
                    ' strTipo "M" and the activity text name the folio and both codes for
                    ' Registra_seguridad.
                    strActividad = "Fué modificada forma de pago de folio " + lblFolio.Text + " De " + strPluX + " a " + mPlu
                    Registra_seguridad()
                    Beep()
                End If
            End If
        End If
        '----------------------------
        lblPluPag.Text = ""
        lblPluPag.Visible = False
        btnGrabar.Visible = False
        btnLimp.Visible = False
    End Sub
#End Region

End Class
