' Lets a point-of-sale user pick an open account from a grid, or have one created automatically,
' and then activates it and closes the form. The flow is: Exhibe_Ctas or Carga_Ctas load davCdx
' from the query in strCdx. grdCdx_Click takes the chosen row's aCon and sets strCta for Leer_Cta.
' It rejects accounts that are in use, collected or reserved, then hands over to Cdx_Clic, which
' checks authority before Activar_Cuenta and Sub_Ordenar. The routines share module fields rather
' than parameters. A query string is set before each read, and results are read afterwards from
' fields such as strStaAct, strStaAbi, mCta and mAbr. Messages go out by filling mMsg1, mMsg1Aut
' and mintMsgAut before calling Exhibir_Mensaje.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    Private Sub Asignar_CtaAutomatica()
        ' ***** Esta opción permite tener un estricto control en la creación de las cuentas }ª}
        Dim bolFin As Boolean = True
        ' The second character of mVecEmp decides: "0" refuses, "1" creates an account, and any
        ' other value does nothing.
        Select Case Mid(mVecEmp, 2, 1)
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Case "1"
                ' intKont counts the folios tried, so at most 51 are drawn before the form gives
                ' up.
                intKont = 0
LeerCta:
                strFol = "EXEC dbo.sp_FolioCta"
                Genera_Folio()
                ' A negative folio closes the form at once, and no account is created.
                If intFolio < 0 Then
                    Beep()
                    Me.Close()
                    Exit Sub
                End If
                intKont = intKont + 1
                ' SIRVE PARA REMPLAZAR LOS CEROS A LA IZQUIERDA }ª}
                Try
                    ' When character 28 of mVecPos is "1" the folio is used as is; otherwise folio
                    ' 42 becomes "000042".
                    If Mid(mVecPos, 28, 1) = "1" Then
                        mCta = intFolio.ToString.Trim
                    Else
                        ' A folio longer than six digits keeps its last six, as PdvCta_Cta holds six.
                        mCta = Strings.Right(intFolio.ToString.Trim.PadLeft(6, "0"c), 6)   ' 1.4.3
                    End If
                Catch ex As Exception
                    mCta = ""
                End Try
                ' This looks for an account with this number whose PdvCta_StaAbi is "0"; finding
                ' none means the number is free.
                strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " + PreparaStr(mCta) + " AND PdvCta_StaAbi = " + PreparaStr("0")
                Leer_Cta()
                ' bolFin is always True, so the second case catches every folio whose account
                ' already exists.
                Select Case bolExisteCta
                    Case False
                        ' The new account is recorded as opened by the current employee.
                        mAbr = mEmp
                        Grabar_Cta()
                        ' The new account is read back by opener, number and PdvCta_Sta "1", so
                        ' the fields reflect it before ordering starts.
                        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Abr = " + PreparaStr(mAbr) + " AND PdvCta_Cta = " + PreparaStr(mCta) + " AND PdvCta_Sta= " + PreparaStr("1")
                        Leer_Cta()
                        Verificar_tmrOrd()
                        Sub_Ordenar()
                        Me.Close()
                    Case bolFin
                        If intKont > 50 Then
                            Beep()
                            Sub_Ordenar()
                            Me.Close()
                        Else
                            ' The number is taken, so the procedure draws the next folio from
                            ' sp_FolioCta and tries again.
                            GoTo LeerCta
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Shows the confirmation dialog modally under a wait cursor, and disposes of it once it is
    ''' closed.
    ''' </summary>
    Private Sub Exhibir_Confirmacion()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim objfrmPos_Confirmar As New frmPos_Confirmar
        objfrmPos_Confirmar.ShowDialog()
        objfrmPos_Confirmar.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills dasPag from strPag. Errors are swallowed, and since the set is cleared first, a failed
    ''' read leaves it empty.
    ''' </summary>
    Private Sub Leer_Pag()
        Try
            dasPag.Clear()
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDPag)
            dapPag.Fill(dasPag, "tabPag")
            davPag = dasPag.Tables("tabPag").DefaultView
            If Not dasPag Is Nothing Then
            End If
        Catch ex As Exception
        Finally
            dapPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as Leer_Pag, but for strEys and dasEys, which the caller must set up
    ''' beforehand.
    ''' </summary>
    Private Sub Leer_Eys()
        Try
            dasEys.Clear()
            cnnBDEys.ConnectionString = modstrcnnBDPdv
            cnnBDEys.Open()
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDEys)
            dapEys.Fill(dasEys, "tabEys")
            davEys = dasEys.Tables("tabEys").DefaultView
            If Not dasEys Is Nothing Then
            End If
        Catch ex As Exception
        Finally
            dapEys.Dispose()
            cnnBDEys.Close()
            cnnBDEys.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds strEys itself, overwriting any earlier query, to read the vwEys rows for the current
    ''' employee where aTur is "0".
    ''' </summary>
    Private Sub Leer_RegEnt()
        Try
            dasEys.Clear()
            cnnBDEys.ConnectionString = modstrcnnBDPdv
            cnnBDEys.Open()
            strEys = "SELECT * FROM vwEys WHERE aCve = " + PreparaStr(mEmp) + " AND aTur = " + PreparaStr("0")
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDEys)
            dapEys.Fill(dasEys, "tabEys")
            davEys = dasEys.Tables("tabEys").DefaultView
            If Not dasEys Is Nothing Then
            End If
        Catch ex As Exception
        Finally
            dapEys.Dispose()
            cnnBDEys.Close()
            cnnBDEys.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the PdvEys record identified by intCon by writing the exit date, time, point of sale
    ''' and worker, and setting PdvEys_Sta to "1". The statement is passed on through strDatos.
    ''' </summary>
    Private Sub Actualizar_Eys()
        strEys = "UPDATE PdvEys SET "
        strEys = strEys + "PdvEys_FecS = " + PreparaStr(strFechaG)
        strEys = strEys + " ,PdvEys_HorS = " + PreparaStr(strHor)
        strEys = strEys + " ,PdvEys_PosS = " + PreparaStr(mPos)
        strEys = strEys + " ,PdvEys_Trab = " + PreparaStr(strTrab)
        strEys = strEys + " ,PdvEys_Sta = " + PreparaStr("1")
        strEys = strEys + " WHERE PdvEys_Con = " + PreparaStr(intCon)
        dapEys.UpdateCommand = New SqlCommand(strEys, cnnBDEys)
        strDatos = strEys
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Sets both status and shift to "0" for employee mEmp only.
    ''' </summary>
    Private Sub Desactivar_Emp()
        'Deja inactiva la entrada-salida en cajas}ª}

        strEmp = "UPDATE PdvEmp SET PdvEmp_Sta = " + PreparaStr("0") + " ,PdvEmp_Turno = " + PreparaStr("0") + " WHERE PdvEmp_Cve = " + PreparaStr(mEmp)
        dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDEmp)
        strDatos = strEmp
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' cnnBDPdv is opened here because Actualiza_datosLc runs every statement on that connection.
    ''' </summary>
    Private Sub Liberar_Concurrencia()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        ' None of the three UPDATEs has a WHERE clause, so they reset status on every row of
        ' PdvEmp, PdvCta and PdvPos and blank every PdvPos_Ip.
        strPdv2 = "UPDATE PdvEmp SET " + "PdvEmp_Sta = " + PreparaStr("0")
        dapPdv2.UpdateCommand = New SqlCommand(strPdv2, cnnBDPdv2)
        strDatos = strPdv2
        Actualiza_datosLc()

        strPdv2 = "UPDATE PdvCta SET " + "PdvCta_Sta = " + PreparaStr("0")
        dapPdv2.UpdateCommand = New SqlCommand(strPdv2, cnnBDPdv2)
        strDatos = strPdv2
        Actualiza_datosLc()

        strPdv2 = "UPDATE PdvPos SET PdvPos_Sta = " + PreparaStr("0") + " ,PdvPos_Ip = " + PreparaStr("")
        dapPdv2.UpdateCommand = New SqlCommand(strPdv2, cnnBDPdv2)
        strDatos = strPdv2
        Actualiza_datosLc()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        ' The release is written to the security register as type "M", then shown to the user and
        ' written to the error log.
        strTipo = "M"
        strActividad = "Se liberó concurrencia en Punto de Venta " + mPos
        Registra_seguridad()

        mMsg1 = "Concurrencia liberada"
        mMsg1Aut = "AUTORIZADO"
        mintMsgAut = 1
        Exhibir_Mensaje()
        mMsg1 = "Se liberó concurrencia en punto de venta PosPdv."
        Grabar_ErrLogMsg()
    End Sub
    ''' <summary>
    ''' Copies the signed-in user plus strTipo and strActividad into claRegSeg, so callers must set
    ''' those two fields first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    ''' <summary>
    ''' Needs cnnBDPdv to be already open. Failures are swallowed, so a statement that fails leaves
    ''' no trace.
    ''' </summary>
    Private Sub Actualiza_datosLc()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads grid row intI and view row intI at the same index, so it relies on the grid still
    ''' showing davCdx in the same order.
    ''' </summary>
    Private Sub Cargar_MinutosEspera()
        For intI = 0 To davCdx.Count - 1
            Try
                datFec = grdCdx.Rows(intI).Cells("Fec").Value
            Catch ex As Exception
                ' A missing or unreadable Fec counts as now, so that row shows 0 minutes; a Fec of
                ' 10:00 read at 10:25 shows "25".
                datFec = Now
            End Try
            strMin = DateDiff(DateInterval.Minute, datFec, Now).ToString
            Try
                grdCdx.Rows(intI).Cells("MinEsp").Value = strMin
            Catch ex As Exception
            End Try
            Try
                decSubTot = davCdx(intI).Item("aSub")
            Catch ex As Exception
                decSubTot = 0
            End Try
            Try
                decIvaX = davCdx(intI).Item("aIva")
            Catch ex As Exception
                decIvaX = 0
            End Try
            ' This adds tax into aSub in place, so subtotal 100 with tax 16 shows 116. Running the
            ' procedure twice on the same view would add the tax twice.
            Try
                'Incluye Iva
                davCdx(intI)("aSub") = decSubTot + decIvaX
            Catch ex As Exception
            End Try

        Next intI
    End Sub


    ''' <summary>
    ''' Loads the accounts from strCdx, binds them to grdCdx and shows the row count in lblReg.
    ''' </summary>
    Private Sub Exhibe_Ctas()
' ***** Lee la tabla de Cuentas }ª}
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            ' A new DataSet is made on each load, so the grid never shows rows from an earlier
            ' query.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                '   Datos a la grid
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx

            End If
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Loads the same data as Exhibe_Ctas into davCdx without binding it to the grid.
    ''' </summary>
    Private Sub Carga_Ctas()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    Private Sub tmrOrd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOrd.Tick
        intK = intK + 1
        ' The form closes on tick intTmr + 1; with intTmr at 3 it closes on the fourth tick. mPan
        ' is set to 1 so the caller can tell a timeout from a selection.
        If intK > intTmr Then
            tmrOrd.Enabled = False
            mPan = 1
            Me.Close()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' When bolExhCta is False the click only opens the account. When it is True, the account's
        ' number is also pushed through Proceso_Enter.
        Select Case bolExhCta
' ***** Despliega Cuentas }ª}
            Case False


                If davCdx.Count > 0 Then

                    Try
                        mPtrUltCtaSel = grdCdx.CurrentRow.Index
                    Catch ex As Exception
                    End Try
                    Try
                        ' If reading aCon fails, mPtr keeps its earlier value and the earlier
                        ' account is read again.
                        mPtr = davCdx.Item(grdCdx.CurrentRow.Index).Item("aCon")
                    Catch ex As Exception
                    End Try
                    strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(mPtr)
                    Leer_Cta()
                    If strStaAct = "1" Then
                        Msg_CtaEnUso()
                        Exit Sub
                    End If
                    '   Verificar si está cobrada }ª}
                    If strStaAbi = "1" Then
                        Msg_CtaCob()
                        Exit Sub
                    End If
                    '   Verificar si la cuenta está reservada }ª}
                    If Mid(mVecPdv, 107, 1) = "1" Then
                        Validar_Reservacion()
                        If bolExisteRes Then
                            Msg_MesaRes()
                            Exit Sub
                        End If
                    End If
                    Cdx_Clic()

                End If


            Case True

' ***** Selecciona Cuentas }ª}
                If davCdx.Count > 0 Then
                    Try
                        mPtrUltCtaSel = grdCdx.CurrentRow.Index

                    Catch ex As Exception
                    End Try
                    Try
                        mPtr = davCdx.Item(grdCdx.CurrentRow.Index).Item("aCon")
                    Catch ex As Exception
                    End Try
                    strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " + PreparaStr(mPtr)
                    Leer_Cta()
                    '   Verificar si la cuenta está en uso }ª}
                    If strStaAct = "1" Then
                        Msg_CtaEnUso()
                        Exit Sub
                    End If
                    '   Verificar si está cobrada }ª}
                    If strStaAbi = "1" Then
                        Msg_CtaCob()
                        Exit Sub
                    End If
                    '   Verificar si la cuenta está reservada }ª}
                    If Mid(mVecPdv, 107, 1) = "1" Then
                        Validar_Reservacion()
                        If bolExisteRes Then
                            Msg_MesaRes()
                            Exit Sub
                        End If
                    End If

                    ' These flags and the key fields are set before Proceso_Enter so that it
                    ' processes the selected account's number.
                    mstaImp = 1
                    mOpcImpAm = 1
                    txtCve.Text = mCta
                    strCve = mCta
                    Proceso_Enter()
                    Cdx_Clic()
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Every refusal message clears txtCve and strCve, so no rejected number stays entered. The
    ''' collected and reserved cases also redisplay the accounts.
    ''' </summary>
    Private Sub Msg_CtaEnUso()
        mMsg1 = "La cuenta " + mCta + " está en uso."
        mMsg1Aut = "NO  AUTORIZADO "
        mintMsgAut = 0
        Exhibir_Mensaje()
        txtCve.Text = ""
        strCve = ""
    End Sub
    Private Sub Msg_CtaCob()
        mMsg1 = "La cuenta está cobrada."
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        Exhibir_Cuentas()
        txtCve.Text = ""
        strCve = ""
    End Sub
    Private Sub Msg_MesaRes()
        mMsg1 = "La mesa  " + mCta + "  está reservada"
        ' The reservation number and time read by Validar_Reservacion are shown in the
        ' authorisation line.
        mMsg1Aut = "NO  AUTORIZADO - " + strNumRes + "   Hora " + strHorRes
        mintMsgAut = 0
        Exhibir_Mensaje()
        Exhibir_Cuentas()
        txtCve.Text = ""
        strCve = ""
    End Sub
    Private Sub Cdx_Clic()
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        Proceso_CtaSiExiste()
        ' An account in use is refused unless mCtaUso is 1.
        If strStaAct = "1" Then
            If mCtaUso <> 1 Then

                Msg_CtaEnUso()
                Exit Sub

            End If
        End If
        ' Authorisation levels "1", "5" and "9" may activate any account without the opener check.
        Select Case mAut
            Case "1", "5", "9"
                mCdx = 1
                Verificar_tmrOrd()
                mPan = 0
                Activar_Cuenta()
                Sub_Ordenar()
                Me.Close()
                Exit Sub
        End Select
        ' Otherwise only the employee who opened the account may activate it. The account is read
        ' again by number with PdvCta_Sta "1" before activation.
        If mEmp = mAbr Then
            mCdx = 1
            Verificar_tmrOrd()
            mPan = 0
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " + PreparaStr(mCta) + " AND PdvCta_Sta= " + PreparaStr("1")
            Leer_Cta()
            Activar_Cuenta()
            Sub_Ordenar()
            Me.Close()
        Else
            mMsg1 = "Cuenta abierta por el número " + mAbr
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Text = ""
            strCve = ""
        End If
    End Sub
End Class
