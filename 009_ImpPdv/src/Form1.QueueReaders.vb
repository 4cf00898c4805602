' Members of Form1 that 009 calls and that no part defines, written from their callers: the queue
' readers of the timer (orders in vwCtaTab, bills in vwImpTab / vwImpTabC), the account data of a
' queued bill, and the counters the form shows.

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>Times the order was printed (PdvCtaTabX_NumImp), read by Leer_NumImp.</summary>
    Dim intNumImp As Integer
    ''' <summary>Account of the order (PdvCtaTab_Cta), read by Leer_CveCta for Leer_NumEnv.</summary>
    Dim strCveCta As String

    ''' <summary>
    ''' Shows the counters (Envíos, Plus) and clears the account shown, before the first send.
    ''' </summary>
    Private Sub Exhibe_Comandas()
        lblEnv.Text = intEnv.ToString
        lblPlu.Text = intPlu.ToString
        lblCta.Text = ""
    End Sub

    ''' <summary>
    ''' Reads the queued orders (strCta, set by Enviar_comandas) into davCta. A failed read leaves
    ''' davCta empty, so nothing is sent on this pass.
    ''' </summary>
    Private Sub Leer_Comandas()
        Try
            dasCta.Clear()
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            dapCta.Fill(dasCta, "tabCta")
            davCta = New DataView
            davCta = dasCta.Tables("tabCta").DefaultView
        Catch ex As Exception
            davCta = New DataView(New DataTable("tabCta"))
            strMsgLog = "ERROR Leer_Comandas - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the queued bills (strNot0, set by the caller) into davNot0.
    ''' </summary>
    Private Sub Leer_Notas()
        Try
            dasNot0.Clear()
            cnnBDNot0.ConnectionString = modstrcnnBDPdv
            cnnBDNot0.Open()
            dapNot0.SelectCommand = New SqlCommand(strNot0, cnnBDNot0)
            dapNot0.Fill(dasNot0, "tabNot0")
            davNot0 = New DataView
            davNot0 = dasNot0.Tables("tabNot0").DefaultView
        Catch ex As Exception
            davNot0 = New DataView(New DataTable("tabNot0"))
            strMsgLog = "ERROR Leer_Notas - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapNot0.Dispose()
            cnnBDNot0.Close()
            cnnBDNot0.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the status update the caller put in strTab (on the open cnnBDTab), with mPtr as @Ptr.
    ''' </summary>
    Private Sub Actualizar_StatusNota()
        Try
            cmdTab = New SqlCommand(strTab, cnnBDTab)
            cmdTab.Parameters.AddWithValue("@Ptr", mPtr)
            cmdTab.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR Actualizar_StatusNota - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            cmdTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The account of the queued bill (vwCta row aCon = mPtr, on the open cnnBDCta) into davCta and
    ''' the m variables the bill prints: account, persons, client, folio, service type, account
    ''' name, tip, print date and time.
    ''' </summary>
    Private Sub Leer_CtaNota()
        Try
            dasCta.Clear()
            dapCta.SelectCommand = New SqlCommand("SELECT * FROM vwCta WHERE aCon = @Con", cnnBDCta)
            dapCta.SelectCommand.Parameters.AddWithValue("@Con", mPtr)
            dapCta.Fill(dasCta, "tabCtaNota")
            davCta = New DataView
            davCta = dasCta.Tables("tabCtaNota").DefaultView
        Catch ex As Exception
            davCta = New DataView(New DataTable("tabCtaNota"))
            strMsgLog = "ERROR Leer_CtaNota - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            dapCta.Dispose()
        End Try
        mCta = "" : mPer = "1" : mCli = "" : mstrFolio = "" : mTip = 1 : mNomCta = "" : mdecPro = 0 : strPluX = ""
        mTitPro = "" : mPropInc = "" : mCodBar = "" : mMsgDup = "" : mMsgCopCli = ""
        mFecImp = Format(Today, "dd/MM/yyyy").ToString
        mHorImp = Format(Now, "HH:mm").ToString
        If davCta.Count = 0 Then Exit Sub
        Try
            mCta = davCta(0)("aCta").ToString.Trim
        Catch ex As Exception
            mCta = ""
        End Try
        Try
            mPer = davCta(0)("aPer").ToString.Trim
        Catch ex As Exception
            mPer = "1"
        End Try
        Try
            mCli = davCta(0)("aCli").ToString.Trim
        Catch ex As Exception
            mCli = ""
        End Try
        mCre = 0
        mTel = If(mCli = "", 0, 1)
        Try
            mstrFolio = davCta(0)("aFolTxt").ToString.Trim
        Catch ex As Exception
            mstrFolio = ""
        End Try
        Try
            mTip = CInt(davCta(0)("aTip"))
        Catch ex As Exception
            mTip = 1
        End Try
        If mTip = 0 Then mTip = 1
        Try
            mNomCta = davCta(0)("aNomCta").ToString.Trim
        Catch ex As Exception
            mNomCta = ""
        End Try
        Try
            mdecPro = CDec(davCta(0)("aPro"))
        Catch ex As Exception
            mdecPro = 0
        End Try
        If mdecPro <> 0 Then mTitPro = "Propina"
    End Sub

    ''' <summary>
    ''' The name of the order's open account (PdvCta_NomCta of mCta), on the open cnnBDCta.
    ''' </summary>
    Private Sub Leer_mNomCta()
        mNomCta = ""
        Try
            Using cmd As New SqlCommand("SELECT PdvCta_NomCta FROM PdvCta WHERE PdvCta_Cta = @Cta AND PdvCta_StaAbi = '0'", cnnBDCta)
                cmd.Parameters.AddWithValue("@Cta", If(mCta, ""))
                Dim obj = cmd.ExecuteScalar()
                If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then mNomCta = obj.ToString.Trim
            End Using
        Catch ex As Exception
            mNomCta = ""
        End Try
    End Sub

    ''' <summary>
    ''' Prints the bills the till queued in PdvImpTab (vwImpTab, aSta '0'): each is marked '1' first,
    ''' then printed like a bill to collect (Imprimir_NotaCobro).
    ''' </summary>
    Private Sub Imprimir_Notas()
        strNot0 = "SELECT * FROM vwImpTab WHERE aSta = " & PreparaStr("0")
        Leer_Notas()
        If davNot0.Count = 0 Then Exit Sub
        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            For intC0 = 0 To davNot0.Count - 1
                Try
                    mPtr = davNot0.Item(intC0).Item("aPtr")
                Catch ex As Exception
                    mPtr = 0
                End Try
                strTab = "UPDATE PdvImpTab SET PdvImpTab_Sta = '1' WHERE PdvImpTab_Ptr = @Ptr"
                Actualizar_StatusNota()
                Leer_CtaNota()
                Try
                    mNumNota = davNot0.Item(intC0).Item("aNot").ToString.Trim
                Catch ex As Exception
                    mNumNota = "1"
                End Try
                Try
                    mPos = davNot0.Item(intC0).Item("aPos").Trim
                Catch ex As Exception
                    mPos = ""
                End Try
                Leer_Pos()
                Leer_Suc()
                Try
                    mEmp = davNot0.Item(intC0).Item("aEmp").Trim
                Catch ex As Exception
                    mEmp = ""
                End Try
                Leer_Emp()
                mAbr = mEmp
                mAbrNom = mAbr & "  " & mNomEmpL
                strNot = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V") & " AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " AND aNot = " & PreparaStr(mNumNota)
                Leer_Nota2()
                strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
                Exhibir_Nota()
                Leer_Prm()
                Cargar_Nota()
                Imprimir_NotaCobro()
            Next
        Catch ex As Exception
            strMsgLog = "ERROR Imprimir_Notas - " & ex.Message.ToString
            Grabar_ErrLog()
        Finally
            cnnBDTab.Close()
            cnnBDTab.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub

End Class
