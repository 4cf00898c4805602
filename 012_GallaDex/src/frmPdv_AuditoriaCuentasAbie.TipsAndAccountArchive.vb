' Builds the suggested-tip rows and the closed-account archive for the open/closed account audit
' form. It also loads the discount view and the account lists. Most steps pass data through shared
' form fields, so the call order matters. Leer_PropSugerida must create davProSug before
' Asignar_PropinaSugerida adds rows to it. Exhibir_NotaDsc must load davDsc before
' Asignar_DscSinIva edits it. In Borrar_Cuenta, the account is first copied into the PdvCtaCer and
' PdvCdxCer archive tables, and the new archive key is looked up, before the source rows in
' PdvCta, PdvCdx and PdvPag are deleted.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AuditoriaCuentasAbie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads five two-digit percentages from characters 13 to 22 of mVecPdv and adds one row to
    ''' davProSug for each percentage that gives a positive tip. A field that does not convert to an
    ''' integer becomes 0, and a zero percentage adds no row.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()
        'Asigna Los porcentajes sugeridos para la propina
        Try
            intPs1 = CInt(Mid$(mVecPdv, 13, 2))
        Catch ex As Exception
            intPs1 = 0
        End Try
        Try
            intPs2 = CInt(Mid$(mVecPdv, 15, 2))
        Catch ex As Exception
            intPs2 = 0
        End Try
        Try
            intPs3 = CInt(Mid$(mVecPdv, 17, 2))
        Catch ex As Exception
            intPs3 = 0
        End Try
        Try
            intPs4 = CInt(Mid$(mVecPdv, 19, 2))
        Catch ex As Exception
            intPs4 = 0
        End Try
        Try
            intPs5 = CInt(Mid$(mVecPdv, 21, 2))
        Catch ex As Exception
            intPs5 = 0
        End Try
        ' A "1" at character 35 of mVecPos bases the tip on decTotDeb; any other value bases it on
        ' decSubTot.
        If Mid$(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If
        intI = 1
        Do While intI <= 5
            Select Case intI
                Case Is = 1
                    ' Example: if characters 13 and 14 read "10" and decTem is 250, then decProSug
                    ' is 10 / 100 * 250 = 25, strTot is "25.00" and strDes is "10%  " followed by
                    ' mPs1.
                    decProSug = intPs1 / 100 * decTem
                    strDes = Mid$(mVecPdv, 13, 2) & "%  " & mPs1
                    strTot = Format$(decProSug, "##0.00").ToString
                Case Is = 2
                    decProSug = intPs2 / 100 * decTem
                    strDes = Mid$(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format$(decProSug, "##0.00").ToString
                Case Is = 3
                    decProSug = intPs3 / 100 * decTem
                    strDes = Mid$(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format$(decProSug, "##0.00").ToString
                Case Is = 4
                    decProSug = intPs4 / 100 * decTem
                    strDes = Mid$(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format$(decProSug, "##0.00").ToString
                Case Is = 5
                    decProSug = intPs5 / 100 * decTem
                    strDes = Mid$(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format$(decProSug, "##0.00").ToString
            End Select
            ' Asignar_PropSug reads strDes and strTot, so it must run right after they are set for
            ' the current percentage.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If
            intI = intI + 1
        Loop
    End Sub

    ''' <summary>
    ''' Fills dasProSug from vwProSug, filtered on a fixed aDes value, and exposes the table as
    ''' davProSug. The view must exist before Asignar_PropSug calls AddNew on it. On error, a
    ''' message box is shown and the connection is still closed.
    ''' </summary>
    Private Sub Leer_PropSugerida()
        Try
            dasProSug.Clear()
            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapProSug.SelectCommand = New SqlCommand(strProSug, cnnBDProSug)
            dapProSug.Fill(dasProSug, "tabProSug")
            davProSug = New DataView
            davProSug = dasProSug.Tables("tabProSug").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapProSug.Dispose()
            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row to davProSug using the current strDes and strTot. It needs Leer_PropSugerida
    ''' to have run first, or davProSug has no table to add to.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Try
            Dim drwPropSug As DataRowView = davProSug.AddNew
            drwPropSug.BeginEdit()
            drwPropSug("aDes") = strDes
            drwPropSug("aTot") = strTot
            drwPropSug.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the amounts of every davDsc row whose aPlu starts with "94". For example, with
    ''' decTotDscCalc = 15.5, aImp becomes 15.5 and aExt becomes -15.5. The loop counter is the
    ''' shared intI field.
    ''' </summary>
    Private Sub Asignar_DscSinIva()
        For intI = 0 To davDsc.Count - 1
            Try
                ' A value that cannot be read as a string, such as a null, becomes "" and the row
                ' is skipped.
                strPluX = davDsc.Item(intI)("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            If Not strPluX = "" Then
                If Mid$(strPluX, 1, 2) = "94" Then
                    davDsc.Item(intI)("aImp") = decTotDscCalc
                    davDsc.Item(intI)("aExt") = -1 * decTotDscCalc
                End If
            End If
        Next intI
    End Sub

    ''' <summary>
    ''' Runs the query held in strDsc, which must be set beforehand, and exposes the result as
    ''' davDsc for Asignar_DscSinIva.
    ''' </summary>
    Private Sub Exhibir_NotaDsc()
        Try
            dasDsc.Clear()
            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()
            dapDsc.SelectCommand = New SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView
            davDsc = dasDsc.Tables("tabDsc").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapDsc.Dispose()
            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the account query by mOpc: 2 lists accounts with aStaAbi "0", and 3 lists accounts
    ''' with aStaAbi "1" minus five special folio texts. Any other mOpc value leaves strCta as it
    ''' was before Exhibe_Ctas runs.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
        Select Case mOpc
            Case Is = 2
                strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aFol"
                lblFolio.Visible = False
                lblTit.Text = "CUENTAS  ABIERTAS"
            Case Is = 3
                strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & "  AND NOT (aFolTxt = " & PreparaStr("EntEfe") & "  OR aFolTxt = " & PreparaStr("SalEfe") & "  OR aFolTxt = " & PreparaStr("Cancel") & "  OR aFolTxt = " & PreparaStr("Certif") & "  OR aFolTxt = " & PreparaStr("Certific") & ") ORDER BY aFol"
                lblTit.Text = "CUENTAS  CERRADAS"
        End Select
        Exhibe_Ctas()
        Ordenar_ColumnasCta()
        ' Scrolls to the last row. On an empty grid the index is -1, and the exception it raises
        ' is ignored.
        Try : grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1 : Catch ex As Exception : End Try
        Asignar_PrmGrdCta()
        Exhibe_Nota()
    End Sub

    ''' <summary>
    ''' Archives an account, then deletes it. There is no Catch here, so an exception from
    ''' Grabar_Cta or the zero-pointer check skips every later step. The Finally block still closes
    ''' cnnBDCta, which the archive inserts and the deletes all share.
    ''' </summary>
    Private Sub Borrar_Cuenta()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        Try
            cnnBDCta.Open()
            Grabar_Cta() 'SE GRABA PARA MANTENER UNA  BITACORA
            ' intPtrNvo is reset so that a failed or empty lookup in Leer_Ptr leaves 0. Leer_Ptr
            ' shows its own errors instead of throwing them.
            intPtrNvo = 0
            Leer_Ptr()
            ' Stops before any delete when the archived account cannot be found by strFolTxt.
            If intPtrNvo = 0 Then Throw New InvalidOperationException("No se encontró la cuenta en la tabla de cierres: " & strFolTxt)
            Registrar_Cardex() 'BITACORA
            Registar_Pago() 'BITACORA
            'SE BORRA LA CUENTA
            strCta = "DELETE PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr) : dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta) : strDatos = strCta : Actualiza_datos()
            strCta = "DELETE PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(intPtr) : dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta) : strDatos = strCta : Actualiza_datos()
            strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr) : dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta) : strDatos = strCta : Actualiza_datos()
        Finally
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Normalizes the first davCta2 row, then inserts its 43 values into PdvCtaCer. Column 2 is
    ''' replaced by the strFechaG text that Verificar_Cta produces. Errors are rethrown so that
    ''' Borrar_Cuenta aborts before deleting.
    ''' </summary>
    Private Sub Grabar_Cta()
        Exhibe_Cta2()
        Verificar_Cta()
        Try
            strCta = "INSERT INTO PdvCtaCer VALUES (" & PreparaStr(davCta2.Item(0)(1)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(davCta2.Item(0)(3)) & "," & PreparaStr(davCta2.Item(0)(4)) & "," & PreparaStr(davCta2.Item(0)(5)) & "," & PreparaStr(davCta2.Item(0)(6)) & "," & PreparaStr(davCta2.Item(0)(7)) & "," & PreparaStr(davCta2.Item(0)(8)) & "," & PreparaStr(davCta2.Item(0)(9)) & "," & PreparaStr(davCta2.Item(0)(10)) & "," & PreparaStr(davCta2.Item(0)(11)) & "," & PreparaStr(davCta2.Item(0)(12)) & "," & PreparaStr(davCta2.Item(0)(13)) & "," & PreparaStr(davCta2.Item(0)(14)) & "," & PreparaStr(davCta2.Item(0)(15)) & "," & PreparaStr(davCta2.Item(0)(16)) & "," & PreparaStr(davCta2.Item(0)(17)) & "," & PreparaStr(davCta2.Item(0)(18)) & "," & PreparaStr(davCta2.Item(0)(19)) & "," & PreparaStr(davCta2.Item(0)(20)) & "," & PreparaStr(davCta2.Item(0)(21)) & "," & PreparaStr(davCta2.Item(0)(22)) & "," & PreparaStr(davCta2.Item(0)(23)) & "," & PreparaStr(davCta2.Item(0)(24)) & "," & PreparaStr(davCta2.Item(0)(25)) & "," & PreparaStr(davCta2.Item(0)(26)) & "," & PreparaStr(davCta2.Item(0)(27)) & "," & PreparaStr(davCta2.Item(0)(28)) & "," & PreparaStr(davCta2.Item(0)(29)) & "," & PreparaStr(davCta2.Item(0)(30)) & "," & PreparaStr(davCta2.Item(0)(31)) & "," & PreparaStr(davCta2.Item(0)(32)) & "," & PreparaStr(davCta2.Item(0)(33)) & "," & PreparaStr(davCta2.Item(0)(34)) & "," & PreparaStr(davCta2.Item(0)(35)) & "," & PreparaStr(davCta2.Item(0)(36)) & "," & PreparaStr(davCta2.Item(0)(37)) & "," & PreparaStr(davCta2.Item(0)(38)) & "," & PreparaStr(davCta2.Item(0)(39)) & "," & PreparaStr(davCta2.Item(0)(40)) & "," & PreparaStr(davCta2.Item(0)(41)) & "," & PreparaStr(davCta2.Item(0)(42)) & "," & PreparaStr(davCta2.Item(0)(43)) & ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites columns 1 to 43 of the first davCta2 row by expected type. Unreadable text becomes
    ''' "", unreadable whole numbers and decimals become 0, and column 41 is always set to mEmp.
    ''' Column 2 is not written back. It only sets strFechaG, and falls back to the current time
    ''' when it cannot be formatted.
    ''' </summary>
    Private Sub Verificar_Cta()
        For intJ = 1 To 43
            Select Case intJ
                Case Is = 1, 3, 4, 7, 8, 9, 14, 16, 17, 18, 20, 22, 23, 34, 38, 39, 40
                    Try : strX = davCta2.Item(0)(intJ) : Catch ex As Exception : strX = "" : End Try
                    davCta2.Item(0)(intJ) = strX
                Case Is = 5, 6, 15, 19, 21, 35, 36, 37
                    Try : intX = davCta2.Item(0)(intJ) : Catch ex As Exception : intX = CStr(0) : End Try
                    davCta2.Item(0)(intJ) = intX
                Case Is = 10, 11, 12, 13, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 42, 43
                    Try : decX = davCta2.Item(0)(intJ) : Catch ex As Exception : decX = 0 : End Try
                    davCta2.Item(0)(intJ) = decX
                Case Is = 2
                    Try : strFechaG = Format$(davCta2.Item(0)(intJ), "yyyyMMdd HH:mm:ss").ToString : Catch ex As Exception : strFechaG = Format$(Now, "yyyyMMdd HH:mm:ss").ToString : End Try
                Case Is = 41 : davCta2.Item(0)(intJ) = mEmp
            End Select
        Next intJ
    End Sub

    ''' <summary>
    ''' Looks up the archived account by strFolTxt and puts the first column of the first matching
    ''' row into intPtrNvo. If there are no rows, intPtrNvo keeps the value the caller gave it. A
    ''' null or non-integer value gives 0.
    ''' </summary>
    Private Sub Leer_Ptr()  'BUSCA EL PUNTERO DE LA CUENTA EN LA TABLA DE CIERRES
        Try
            cnnBDPtr.ConnectionString = modstrcnnBDPdv
            cnnBDPtr.Open()
            strPtr = "SELECT * FROM PdvCtaCer WHERE PdvCta_FolTxt = " & PreparaStr(strFolTxt)
            cmdPtr = New SqlCommand(strPtr, cnnBDPtr)
            dapPtr.SelectCommand = New SqlCommand(strPtr, cnnBDPtr)
            darPtr = cmdPtr.ExecuteReader
            If darPtr.HasRows Then
                If darPtr.Read Then
                    Try : intPtrNvo = darPtr.GetInt32(0) : Catch ex As Exception : intPtrNvo = 0 : End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPtr.Dispose()
            dapPtr.Dispose()
            If Not darPtr Is Nothing Then darPtr.Close()
            cnnBDPtr.Close()
            cnnBDPtr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies each cardex row into PdvCdxCer, prefixed with intPtrNvo so that it links to the
    ''' archived account. Verificar_Cdx reads the row index from the shared intI set by this loop,
    ''' so that counter must not be changed between the two calls. The loop runs davCdx.Count times
    ''' but reads its rows from davCdx2.
    ''' </summary>
    Private Sub Registrar_Cardex()
        For intI = 0 To davCdx.Count - 1
            Exhibe_Cdx2()
            Verificar_Cdx()
            strCta = "INSERT INTO PdvCdxCer VALUES (" & PreparaStr(intPtrNvo) & "," & PreparaStr(davCdx2.Item(intI)(2)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(davCdx2.Item(intI)(4)) & "," & PreparaStr(davCdx2.Item(intI)(5)) & "," & PreparaStr(davCdx2.Item(intI)(6)) & "," & PreparaStr(davCdx2.Item(intI)(7)) & "," & PreparaStr(davCdx2.Item(intI)(8)) & "," & PreparaStr(davCdx2.Item(intI)(9)) & "," & PreparaStr(davCdx2.Item(intI)(10)) & "," & PreparaStr(davCdx2.Item(intI)(11)) & "," & PreparaStr(davCdx2.Item(intI)(12)) & "," & PreparaStr(davCdx2.Item(intI)(13)) & "," & PreparaStr(davCdx2.Item(intI)(14)) & "," & PreparaStr(davCdx2.Item(intI)(15)) & "," & PreparaStr(davCdx2.Item(intI)(16)) & "," & PreparaStr(davCdx2.Item(intI)(17)) & "," & PreparaStr(davCdx2.Item(intI)(18)) & "," & PreparaStr(davCdx2.Item(intI)(19)) & "," & PreparaStr(davCdx2.Item(intI)(20)) & "," & PreparaStr(davCdx2.Item(intI)(21)) & "," & PreparaStr(davCdx2.Item(intI)(22)) & "," & PreparaStr(davCdx2.Item(intI)(23)) & "," & PreparaStr(davCdx2.Item(intI)(24)) & "," & PreparaStr(davCdx2.Item(intI)(25)) & "," & PreparaStr(davCdx2.Item(intI)(26)) & "," & PreparaStr(davCdx2.Item(intI)(27)) & "," & PreparaStr(davCdx2.Item(intI)(28)) & "," & PreparaStr(davCdx2.Item(intI)(29)) & "," & PreparaStr(davCdx2.Item(intI)(30)) & "," & PreparaStr(davCdx2.Item(intI)(31)) & "," & PreparaStr(davCdx2.Item(intI)(32)) & "," & PreparaStr(davCdx2.Item(intI)(33)) & ")"
            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            Actualiza_datos()
        Next intI
    End Sub

    ''' <summary>
    ''' Normalizes row intI of davCdx2 by column type, in the same way as Verificar_Cta. Column 3
    ''' only sets strFechaG, which the insert uses in place of that column.
    ''' </summary>
    Private Sub Verificar_Cdx()
        For intJ = 1 To 33
            Select Case intJ
                Case Is = 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try : strX = davCdx2.Item(intI)(intJ) : Catch ex As Exception : strX = "" : End Try
                    davCdx2.Item(intI)(intJ) = strX
                Case Is = 6
                    Try : intX = davCdx2.Item(intI)(intJ) : Catch ex As Exception : intX = CStr(0) : End Try
                    davCdx2.Item(intI)(intJ) = intX
                Case Is = 8, 9, 10, 15, 28, 31, 32, 33
                    Try : decX = davCdx2.Item(intI)(intJ) : Catch ex As Exception : decX = 0 : End Try
                    davCdx2.Item(intI)(intJ) = decX
                Case Is = 3
                    Try : strFechaG = Format$(davCdx2.Item(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString : Catch ex As Exception : strFechaG = Format$(Now, "yyyyMMdd HH:mm:ss").ToString : End Try
            End Select
        Next intJ
    End Sub

End Class
