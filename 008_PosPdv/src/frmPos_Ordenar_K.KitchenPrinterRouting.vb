' Sends the open order's unsent lines to kitchen printers as tickets and deletes open accounts
' that have no items. Imprimir_Comanda walks the configured printers, filters the shared line view
' davCdx down to each printer's unsent lines, gets a ticket folio when the mode asks for one, and
' passes the view through modDataView to frmPos_ImpComanda, which is shown once for each ticket.
' Duplicates, notes, per-seller tickets and re-sends to up to five extra printers branch off from
' that loop. Settings are single characters read by position from mVecPos, mVecPdv, strVecImp and
' strVecCmd. The steps share form-level fields (mImp, intFolio, strEnvCta, davCdx, davCdxT,
' intRegCmd), so each one depends on the values the step before it left behind.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes intFolio as the sent folio of account mCta, but only on a row whose PdvCta_StaAbi is
    ''' '0'. cnnBDSum is not opened here, so the caller must already have it open, and any error is
    ''' swallowed.
    ''' </summary>
    Private Sub Actualizar_EnvCta()
        Try
            strSum = "UPDATE PdvCta" & _
            " SET PdvCta_Env = " & PreparaStr(intFolio) & _
            " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
            " AND PdvCta_StaAbi = '0'"
            ' The command placed on dapSum is not run here; the statement is executed through
            ' cmdDatos below, and strDatos keeps a copy of its text.
            dapSum.UpdateCommand = New SqlCommand(strSum, cnnBDSum)
            strDatos = strSum
            Try
                cmdDatos = New SqlCommand(strSum, cnnBDSum)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
            Finally
                cmdDatos.Dispose()
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' lstImp is cleared so that each printer code is handled at most once per call.
    ''' </summary>
    Private Sub Imprimir_Comanda()
        lstImp.Clear()
        ' Flag 40 of mVecPos sends every line to the printer of order type mTip; davTpo is
        ' zero-based, so type 1 reads row 0. An empty or missing value leaves the lines' printers
        ' as they were.
        If Mid(mVecPos, 40, 1) = "1" Then
            Try
                strImpTip = davTpo(mTip - 1)("aImp")
            Catch ex As Exception
                strImpTip = ""
            End Try
            If strImpTip <> "" Then
                For intI = 0 To davCdx.Count - 1
                    davCdx(intI)("aImp") = strImpTip
                Next
                Reasignacion_Vista()
            End If
        End If
        ' Flag 51 of mVecPdv runs three preparation steps on the lines before routing, but only
        ' when bolCmdCons is false.
        If Mid(mVecPdv, 51, 1) = "1" AndAlso Not bolCmdCons Then     'Entrada cdx ya existente    
            Asignar_VistaOri()
            Agregar_Plus()
            Reasignar_Cdx()
        End If
        '----------------------------------------------
        'Impresiones filtram x ImpAlt
        '-----------------------------------------------
        For intI = 1 To mintMaxImp
            ' A missing printer row gives an empty code, which is still filtered and recorded in
            ' lstImp like any other code.
            Try
                mImp = davImp(intI - 1)("aAlt")
            Catch ex As Exception
                mImp = ""
            End Try
            '----------------------------------------
            '    Importante si se duplica impresora   
            '---------------------------------------- 
            If lstImp.Contains(mImp) Then
                ' Two printer rows with the same aAlt code would print the same lines twice, so
                ' repeats are skipped.
                Continue For
            End If
            lstImp.Add(mImp)
            ' The filter is cleared first so a leftover filter cannot narrow the view. With intCom
            ' other than 0 or 1 it stays empty, and every line counts.
            davCdx.RowFilter = ""
            Select Case intCom
                Case 0
                    ' Keeps lines that are not PLU 88992, are not marked sent ("s"), and are
                    ' routed to this printer in aImp; case 1 matches the alternate column aImp2
                    ' instead.
                    davCdx.RowFilter = _
                       "aPlu <> " & PreparaStr("88992") & _
                       " AND aStaEnv <> " & PreparaStr("s") & _
                       " AND aImp = " & PreparaStr(mImp)

                Case 1
                    davCdx.RowFilter = _
                    "aPlu <> " & PreparaStr("88992") & _
                    " AND aStaEnv <> " & PreparaStr("s") & _
                     " AND aImp2 = " & PreparaStr(mImp)
            End Select
            If davCdx.Count > 0 Then
                '---------------------------------------------
                '28ago014 Condiciona generación folio imp
                '---------------------------------------------
                Select Case Mid(mVecPdv, 4, 1)
                    ' In mode "0" each printer gets its own folio, and in mode "1" the account
                    ' folio strEnvCta is reused. Both happen only when intRegCmd is 0; any other
                    ' mode keeps the mstrEnv left from before.
                    Case "0"        'Cambio de folio por impresora  
                        If intRegCmd = 0 Then        'Condiciona generación folio imp  
                            ' This runs before the folio query so that, when the second-order rule
                            ' swaps mImp, the folio is requested for the swapped printer.
                            Verifica_Envio2daOrd()      '2015   
                            strFol = "EXEC dbo.sp_FolioImp " & PreparaStr(mImp)
                            Genera_Folio()              'Obtiene folio nuevo
                            Try
                                ' Pads the folio to three digits, so 7 becomes "007" and 42
                                ' becomes "042". A folio of four or more digits is kept whole.
                                strEnvImp = intFolio.ToString.Trim.PadLeft(3, "0"c)
                            Catch ex As Exception
                                ' If formatting fails, the ticket carries a blank folio.
                                strEnvImp = ""
                            End Try
                            mstrEnv = strEnvImp
                        End If
                    Case "1"                    'Mismo folio  
                        If intRegCmd = 0 Then        'Condiciona generación folio imp  
                            mstrEnv = strEnvCta
                        End If
                End Select
                Leer_Impresora()
                ' When intRegCmd is 1 nothing is printed for this printer; only the re-send to
                ' extra printers can run, and only if flag 50 is set.
                If intRegCmd = 1 AndAlso Mid(mVecPdv, 50, 1) = "1" Then         'Reproducir comandas 
                    Reproducir_Comandas()
                End If
                If intRegCmd = 0 Then
                    ' A printer of type 1 prints only when position 4 of strVecImp is "1";
                    ' printers of any other type always print.
                    If intTipImp = 1 Then
                        If Mid(strVecImp, 4, 1) = "1" Then
                            Imprime_Comanda()
                        End If
                    Else
                        Imprime_Comanda()
                    End If
                End If
            End If
        Next
        ' Per-seller tickets are skipped when intRegCmd is not 0, when flag 19 of mVecPos is "1",
        ' or when intCom is 1. For each employee, the view is filtered to that seller's unsent
        ' lines, with no printer condition, and printed with mintComp set to 1.
        If intRegCmd = 0 AndAlso Mid(mVecPos, 19, 1) <> "1" AndAlso intCom <> 1 Then
            Exhibe_Emp()
            For intK = 0 To davEmp6.Count - 1
                Try
                    strNumVen = davEmp6(intK)("aCve")
                Catch ex As Exception
                    strNumVen = ""
                End Try
                Try
                    strNomVen = davEmp6(intK)("aNomC").Trim
                Catch ex As Exception
                    strNomVen = ""
                End Try
                davCdx.RowFilter = _
                "aPlu <> " & PreparaStr("88992") & _
                " AND aStaEnv <> " & PreparaStr("s") & _
                " AND aNumVen = " & PreparaStr(strNumVen)
                If davCdx.Count > 0 Then
                    ' Code and name are joined by three spaces, so "12" and "NAME" become "12
                    ' NAME".
                    mVendedor = strNumVen & "   " & strNomVen
                    modDataView = davCdx            '29may014
                    mintComp = 1
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Swaps mImp to the code in positions 114-116 when flag 110 is on, the current printer matches
    ''' positions 111-113, strEnvCta is above 1, and the target is not "000". For example, "K01" at
    ''' 111, "K02" at 114 and strEnvCta "2" turn mImp "K01" into "K02". strEnvCta must be numeric
    ''' for CInt.
    ''' </summary>
    Private Sub Verifica_Envio2daOrd()
        '------------------------------------------------------
        'enviar a mismo cliente en segunda impresion
        '------------------------------------------------------
        If Mid(mVecPdv, 110, 1) = "1" AndAlso mImp = Mid(mVecPdv, 111, 3) AndAlso _
           CInt(strEnvCta) > 1 AndAlso Mid(mVecPdv, 114, 3) <> "000" Then
            mImp = Mid(mVecPdv, 114, 3)
        End If
    End Sub
    Private Sub Imprime_Comanda()
        '--------------------------------------------------------------
        'Descripcion
        'Direcciona segun configuracion de impresion
        'Comanda Original - Duplicado - Kitchen
        'Crea vista para kitchen
        '2014
        '--------------------------------------------------------------
        If Mid(mVecPdv, 100, 1) = "1" Then      'Nombre largo en devuelta
            ' Flag 100 copies the short name aNomC over aNomL on each visible line, so the ticket
            ' shows the short name.
            For intK = 0 To davCdx.Count - 1
                davCdx(intK)("aNomL") = davCdx(intK)("aNomC")
            Next
        End If
        '------------------------------------------------------
        'Nota
        '------------------------------------------------------       
        If Mid(mVecPdv, 49, 1) = "1" Then
            ' With notes on, the ticket prints from davCdxT, which Leer_vwNot and Comanda_Nota
            ' build; otherwise it prints from davCdx directly.
            Leer_vwNot()
            Comanda_Nota()
            modDataView = davCdxT
        Else
            modDataView = davCdx            '29may014
        End If
        '------------------------------------------------------
        'Quitar cantidad pieza
        '------------------------------------------------------
        If Mid(mVecPdv, 57, 1) = "1" Then
            ' Flag 57 turns a quantity of exactly 1 into 0 on the visible lines; all other
            ' quantities are kept.
            For intI = 0 To davCdx.Count - 1
                If davCdx(intI)("aCan") = 1 Then
                    davCdx(intI)("aCan") = 0
                End If
            Next
        End If
        mMsgDup = ""
        mMsgKon = ""
        ' Position 2 of strVecImp picks the style: "0" prints the whole filtered view as one
        ' ticket plus an optional duplicate, and "1" prints one ticket for each unit of each line.
        ' Any other value prints nothing.
        Select Case Mid(strVecImp, 2, 1)
            Case "0"
                mintComp = 0
                lblSelPlu.Text = "Envío en proceso..."
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                ' When mExhRep is "1", the ticket form is shown instead of calling
                ' Proceso_ImprimirComanda, unless flag 48 of mVecPdv is "1".
                If mExhRep <> "1" Then
                    Proceso_ImprimirComanda()
                Else
                    If Mid(mVecPdv, 48, 1) <> "1" Then
                        With New frmPos_ImpComanda
                            .ShowDialog()
                            .Dispose()
                        End With
                    End If
                End If
                Verificar_Duplicado()
            Case "1"
                ' cnnBDUno stays open for the whole loop, and Leer_Uno runs while it is open; it
                ' is closed and disposed after the last line.
                cnnBDUno.ConnectionString = modstrcnnBDPdv
                cnnBDUno.Open()
                For intK = 0 To davCdx.Count - 1
                    Try
                        ' Values are read from grdCdx by the same index as davCdx, which assumes
                        ' the grid lists the view's rows in the same order.
                        strPlu = grdCdx.Rows(intK).Cells("Plu").Value
                    Catch ex As Exception
                        strPlu = ""
                    End Try
                    Try
                        strNomL = grdCdx.Rows(intK).Cells("NomL").Value
                    Catch ex As Exception
                        strNomL = ""
                    End Try
                    Try
                        decCan = grdCdx.Rows(intK).Cells("Can2").Value
                    Catch ex As Exception
                        decCan = 0
                    End Try
                    ' Drops the fraction, so 2.75 gives two tickets labelled "1 / 2" and "2 / 2".
                    ' A quantity above 0 and below 1 prints one ticket.
                    If decCan > 0 AndAlso decCan < 1 Then
                        decCan = 1
                    End If
                    decCan = Fix(decCan)
                    Try
                        ' If the conversion throws, a single ticket is printed.
                        intCan = System.Convert.ToInt32(decCan)
                    Catch ex As Exception
                        intCan = 1
                    End Try
                    Leer_Uno()
                    Try
                        ' The new davUno row gets a quantity of "1" and the long name. Failures
                        ' here are ignored, and the tickets still print.
                        With davUno.AddNew
                            .BeginEdit()
                            '----------------------------------------
                            '15may2014 Modificacion para kitchen
                            '----------------------------------------                            
                            .Item("aCan") = "1"                 'Cantidad fracc.
                            .Item("aNomL") = strNomL            'Asignar nombre largo  
                            .EndEdit()
                        End With
                    Catch ex As Exception
                    End Try
                    For intJ = 1 To intCan
                        ' Labels each ticket with its place, so the third of four reads "3 / 4".
                        mMsgKon = intJ.ToString & " / " & decCan.ToString           '10may2014
                        modDataView = davUno            '29may014
                        mintComp = 0
                        With New frmPos_ImpComanda
                            .ShowDialog()
                            .Dispose()
                        End With
                    Next
                Next
                cnnBDUno.Close()
                cnnBDUno.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' With mVecPos position 107 at "0", the printer's own flag (position 1 of strVecImp) decides
    ''' the duplicate. With "1", the flag at position 107+mTip decides, so order type 2 reads
    ''' position 109. mMsgDup marks the copy, and the re-send then follows if flag 50 is on.
    ''' </summary>
    Private Sub Verificar_Duplicado()
        Select Case Mid(mVecPos, 107, 1)
            Case "0"
                If Mid(strVecImp, 1, 1) = "1" Then  'Duplicado sea activo
                    mMsgDup = "__ D U P L I C A D O __"
                    mintComp = 0
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            Case "1"
                If Mid(mVecPos, mTip + 107, 1) = "1" Then
                    mMsgDup = "__ D U P L I C A D O __"
                    mintComp = 0
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
        End Select
        If Mid(mVecPdv, 50, 1) = "1" Then         'Reproducir comandas 
            Reproducir_Comandas()
        End If
    End Sub

    ''' <summary>
    ''' Reads up to five three-character printer codes from strVecCmdOri at positions 1, 6, 11, 16
    ''' and 21, skipping blank "   " slots. For each code, it builds davCdxT, stamps aImp with that
    ''' code, and prints unless intRegCmd is not 0 or flag 48 is on. mImp is saved and restored so
    ''' the caller's printer loop keeps its current printer.
    ''' </summary>
    Private Sub Reproducir_Comandas()
        strImpOri = mImp
        Leer_Impresora()
        strVecCmdOri = strVecCmd
        For intCrc = 1 To 5
            Try
                mImp = Mid(strVecCmdOri, 5 * (intCrc - 1) + 1, 3)
            Catch ex As Exception
                mImp = "   "
            End Try
            If mImp <> "   " Then
                Leer_Impresora()
                Leer_vwNot()
                For intT = 0 To davCdx.Count - 1
                    ' This is called once for each visible line of davCdx to fill davCdxT.
                    Asignar_davCdxT()
                Next
                For intKrc = 0 To davCdxT.Count - 1
                    davCdxT(intKrc)("aImp") = mImp
                Next
                Leer_Impresora()
                modDataView = davCdxT
                mintComp = 0
                If intRegCmd = 0 AndAlso Mid(mVecPdv, 48, 1) <> "1" Then
                    With New frmPos_ImpComanda
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            End If
        Next
        mImp = strImpOri
    End Sub

    ''' <summary>
    ''' For each grid row that is voided ("V"), already sent ("s") and whose void is not yet printed
    ''' (VodImp "0"), Impx is set to strImpX. Leer_Enrutamiento runs first unless Modx is "1"; in
    ''' that case the row takes whatever strImpX the previous row left. Unreadable cells default to
    ''' Vod ".", VodImp "0" and Modx "0".
    ''' </summary>
    Private Sub Asignar_ImpVod()
        bolBascula = False
        '-----------------------------------------------------------------------
        'Visualizacion: Cargar clave de granel con cantidad cero
        '-----------------------------------------------------------------------
        For intI = 0 To davCdx.Count - 1
            Try
                strStaEnvX = grdCdx.Rows(intI).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                strVodImp = grdCdx.Rows(intI).Cells("VodImp").Value
            Catch ex As Exception
                strVodImp = "0"
            End Try
            Try
                strModX = grdCdx.Rows(intI).Cells("Modx").Value
            Catch ex As Exception
                strModX = "0"
            End Try
            If strVodX = "V" And strStaEnvX = "s" And strVodImp = "0" Then
                If strModX <> "1" Then
                    Leer_Enrutamiento()
                End If
                grdCdx.Rows(intI).Cells("Impx").Value = strImpX
            End If
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                ' A missing vector becomes 200 zeros, so both scale flags read as off.
                mVecPlu = StrDup(200, "0")
            End Try
            Try
                ' Positions 10 and 47 mark a scale item; its Canx is set to 0, and the view is
                ' later reset to tabCdx's default view.
                If Mid(mVecPlu, 10, 1) = "1" Or Mid(mVecPlu, 47, 1) = "1" Then      'Bascula
                    grdCdx.Rows(intI).Cells("Canx").Value = 0
                    bolBascula = True
                End If
            Catch ex As Exception
            End Try
        Next
        If bolBascula Then
            Try
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks each open account of the employee in davCtaV by counting vwCdx items under its
    ''' pointer aCon. cnnBDSum serves the counts, and cnnBDCta serves the deletes that
    ''' Elimina_CtaVacia runs.
    ''' </summary>
    Private Sub Borrar_Cta()
        Exhibe_CtasAbiEmp()
        If davCtaV.Count > 0 Then
            '----------------------------------------------------------------------
            'Verificar y eliminar cuentas inncesarias---------
            '----------------------------------------------------------------------
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDCta.ConnectionString = modstrcnnBDPdv         '11abr014
            cnnBDCta.Open()
            For intI = 0 To davCtaV.Count - 1
                Try
                    intPtr = davCtaV(intI)("aCon")
                Catch ex As Exception
                    strPtr = 0
                End Try
                Try
                    strCtax = davCtaV(intI)("aCta")
                Catch ex As Exception
                    strCtax = ""
                End Try
                strSum = _
                "SELECT COUNT(aCve) FROM vwCdx" & _
                " WHERE aPtr = " & PreparaStr(intPtr)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                ' Preset to 10 so that a null result or a failed query never counts as empty; only
                ' an explicit count of 0 deletes the account.
                intSum = 10
                Try
                    Dim obj As Object
                    obj = cmdSum.ExecuteScalar
                    If IsDBNull(obj) Then       'No existen articulos en la cuenta
                    Else
                        intSum = System.Convert.ToInt32(obj)
                        If intSum = 0 Then
                            Elimina_CtaVacia()
                        End If

                    End If
                Catch ex As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDCta.Close()                   '11abr014
            cnnBDCta.Dispose()                 '11abr014
        End If
    End Sub

    ''' <summary>
    ''' Deletes the account row with pointer intPtr, logs the pointer, account strCtax, position
    ''' mPos and count intSum, and then deletes that pointer's PdvPag rows. It relies on intPtr,
    ''' strCtax and the open cnnBDCta left by Borrar_Cta, and strDatos is set with each statement
    ''' before Actualiza_datos2 runs.
    ''' </summary>
    Private Sub Elimina_CtaVacia()
        strCta = "DELETE PdvCta" & _
            " WHERE PdvCta_Con = " & PreparaStr(intPtr)
        dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos2()
        strMsgLog = "OrdenarK " & " Borra cuenta Ptr:" & intPtr.ToString & "  Cta:" & strCtax & "  Pos:" & mPos & "  Cdx:" & intSum.ToString
        Grabar_ErrLog()
        strCta = "DELETE PdvPag" & _
            " WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
        dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos2()


    End Sub

End Class
