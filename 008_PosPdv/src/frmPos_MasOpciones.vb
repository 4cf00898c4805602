' Presents a point-of-sale "more options" menu whose buttons each check a permission flag, usually
' open a dialog, then leave an option code in mMasOpc and close the form. Permissions are read as
' single characters from the shared strings mVecEmp, mVecPos and mVecPdv, and refusals go through
' Exhibir_Mensaje after mMsg1, mMsg1Aut and mintMsgAut are filled. When mVecPos position 61 is on
' and mExisteBotPer is true, Load builds a colour list, maps buttons into intB6, then restyles
' them from vwBas rows. Two handlers also query the database first, for prepayments or an assigned
' repartidor.
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Public Class frmPos_MasOpciones
  Dim cnnBDTkn As New SqlConnection
  Dim cnnBDBas As New SqlConnection
  Dim cnnBDSum As New SqlConnection
  Dim cmdSum As New SqlCommand
  Dim strSum As String
  Dim dapTkn As New SqlDataAdapter
  Dim cmdTkn As New SqlCommand
  Dim darTkn As SqlDataReader
  Dim dasTkn As New DataSet
  Dim davTkn As New DataView
  Dim datTkn As New DataTable
  Dim strTkn As String
  Dim dapBas As New SqlDataAdapter
  Dim dasBas As New DataSet
  Dim darBas As SqlDataReader
  Dim cmdBas As New SqlCommand
  Dim strBas As String
  Dim davBas As New DataView
  Dim datBas As New DataTable
  ''' <summary>
  ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, so a current directory of
  ''' "D:\Pos" gives "D:\DemoDocs\Pdv\Botones\Cuadrados".
  ''' </summary>
  Dim strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\DemoDocs\Pdv\Botones\Cuadrados"
  Dim strPathBtnRed As String = Mid(CurDir(), 1, 2) & "\DemoDocs\Pdv\Botones\Redondos"
  Dim strPathBtnPla As String = Mid(CurDir(), 1, 2) & "\DemoDocs\Pdv\Botones\Planos"
  Dim strBoton As String
  Dim strNumRep As String
  Dim intI As Integer
  Dim bolExisteTkn As Boolean
  ''' <summary>
  ''' Slots 1 to 26 are filled by Cargar_teclado and slot 0 stays empty, so the aBtn value read from
  ''' vwBas is used directly as the index.
  ''' </summary>
  Dim intB6(26) As Button
  Dim intPan As Integer
  Dim intBtn As Integer
  Dim intExhTxt As Integer
  Dim intNegBla As Integer
  Dim intTamLet As Integer
  Dim intNorNeg As Integer
  Dim intTam As Integer
  Dim intSum As Integer
  Dim strTxt As String
  Dim strAdj As String
  Dim strImgX As String
  Dim strColor As Color
  ''' <summary>
  ''' Holds every image loaded in Asignar_BotonPanTeclado so the Disposed handler can release the
  ''' files and memory they hold.
  ''' </summary>
  Dim lstImgBtn As New System.Collections.Generic.List(Of Image)
  ''' <summary>
  ''' Base Program Files folder used by btnAltSku_Click to build the path of the executable it
  ''' starts.
  ''' </summary>
  Dim strPf As String

  Private Sub frmPos_MasOpciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' On a 64-bit processor the 32-bit Program Files folder is chosen; on anything else the plain
    ' one is used.
    strPf = System.Environment.GetEnvironmentVariable("processor_architecture")
    If strPf = "AMD64" Then
      strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
    Else
      strPf = System.Environment.GetEnvironmentVariable("programfiles")
    End If
    mUpc = ""
    If Mid(mVecPos, 29, 1) = "1" Then
      btnTabPre.Visible = True
    End If
    ' Custom button styling runs only when this flag is on and mExisteBotPer is true, and the
    ' order matters: Leer_Color looks names up in cmbWebColor, and Asignar_BotonPanTeclado writes
    ' through intB6, so both must be filled before Exhibe_Teclado.
    If Mid(mVecPos, 61, 1) = "1" Then
      If mExisteBotPer = True Then
        Combo_Colores()
        Cargar_teclado()
        Exhibe_Teclado()
      End If
    End If
    If Mid(mVecPos, 105, 1) <> "1" Then
      Me.GroupBox2.BackColor = Color.Blue
    End If
    ' With mRes = 1 the form is rescaled to mWidht by mHeight via claseResizeForm and then
    ' recentred.
    If mRes = 1 Then
      Dim res As New claseResizeForm
      res.ResizeForm(Me, mWidht, mHeight)
      Me.CenterToScreen()
    End If
  End Sub
  Private Sub frmPos_MasOpciones_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    ' Releases the images kept in lstImgBtn; images assigned through the Asignar_Btn helpers are
    ' not in this list.
    For Each imgBtn As Image In lstImgBtn
      imgBtn.Dispose()
    Next
    lstImgBtn.Clear()
  End Sub
  Private Sub btnAsiNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiNom.Click
    ' Position 90 of mVecEmp gates name assignment; mAsiNomDes is reset to 0 before the dialog
    ' opens.
    If Mid(mVecEmp, 90, 1) = "1" Then
      Cursor.Current = Cursors.WaitCursor
      mAsiNomDes = 0
      Dim f1 As New frmPos_AsignarNombre
      f1.ShowDialog()
      f1.Dispose()
      Cursor.Current = Cursors.Default
    Else
      mNomCta = ""
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
    ' The form closes with code 7 whether the option was allowed or refused.
    mMasOpc = 7
    Me.Close()
  End Sub

  Private Sub btnModNot_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModNot.Click
    ' The result of comparing position 56 of mVecEmp with "1" picks between the refusal message
    ' and the notes dialog; code 4 is set either way.
    Select Case Mid(mVecEmp, 56, 1) = "1"
      Case "0"
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
      Case "1"
        Cursor.Current = Cursors.WaitCursor
        Dim f2 As New frmPos_MasOpcNot
        f2.ShowDialog()
        f2.Dispose()
        Cursor.Current = Cursors.Default
    End Select
    mMasOpc = 4
    Me.Close()
  End Sub

  Private Sub btnModPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModPer.Click
    ' Same pattern as the notes option, with position 55 of mVecEmp and close code 5.
    Select Case Mid(mVecEmp, 55, 1) = "1"
      Case "0"
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
      Case "1"
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmPos_MasOpcPer
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = Cursors.Default
    End Select
    mMasOpc = 5
    Me.Close()
  End Sub
  Private Sub btnDlls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDlls.Click
    Beep()
    Try
      ' Converts the account total to dollars; a zero rate throws on Decimal division and the
      ' amount becomes 0. Example: total 185.00 at rate 18.50 gives 10.00, shown as "10.00" by
      ' "##0.00".
      mDecDlls = mdecTotCta / mdecTc
    Catch ex As Exception
      mDecDlls = 0
    End Try
    mMsg1 = "Importe en dólares   " & (Format(mDecDlls, "##0.00")).ToString
    mMsg1Aut = "TIPO DE CAMBIO    " & (Format(mdecTc, "##0.00")).ToString
    ' Unlike the refusal messages, which set 0, this informational message sets mintMsgAut to 1.
    mintMsgAut = 1
    Exhibir_Mensaje()
    mMasOpc = 8
    Me.Close()
  End Sub
  Private Sub btnSepNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSepNot.Click
    ' Every row in modDataView must have aStaEnv equal to "s"; the first row that does not stops
    ' the split with code 6.
    For intI = 0 To modDataView.Count - 1
      If Not modDataView.Item(intI).Item("aStaEnv") = "s" Then
        mMsg1 = "Enviar primero los plus"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        mMasOpc = 6
        Me.Close()
        Exit Sub
      End If
    Next
    cnnBDSum.ConnectionString = modstrcnnBDPdv
    cnnBDSum.Open()
    ' Counts rows in vwPag for the current mPtr; any count above zero blocks the split because the
    ' account has prepayments.
    strSum = "SELECT COUNT(aCon) FROM vwPag WHERE aPtr = @aPtr"
    cmdSum = New SqlCommand(strSum, cnnBDSum)
    cmdSum.Parameters.AddWithValue("@aPtr", ValorParametro(CStr(mPtr)))
    Try
      Dim temp As Object = cmdSum.ExecuteScalar
      ' A null result or a failed query both count as zero prepayments, letting the split
      ' continue.
      If IsDBNull(temp) Then
        intSum = 0
      Else
        intSum = CInt(temp)
      End If
    Catch ex As Exception
      intSum = 0
    End Try
    cnnBDSum.Close()
    cnnBDSum.Dispose()
    If intSum <> 0 Then
      mMsg1 = "La cuenta tiene PrePagos"
      mMsg1Aut = "NO  AUTORIZADO  -  Cancelar PrePagos"
      mintMsgAut = 0
      Exhibir_Mensaje()
      mMasOpc = 6
      Me.Close()
      Exit Sub
    End If
    ' Only after both checks pass is position 9 of mVecEmp tested to open the split-notes dialog.
    Select Case Mid(mVecEmp, 9, 1)
      Case "1"
        Cursor.Current = Cursors.WaitCursor
        Dim f4 As New frmPos_SepararNotas
        f4.ShowDialog()
        f4.Dispose()
        Cursor.Current = Cursors.Default
      Case Else
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
    End Select
    mMasOpc = 6
    Me.Close()
  End Sub
  Private Sub btnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPre.Click
    ' mExhPre = 1 is read after closing; the price look-up variant at btnExiUpcSku_Click sets 2
    ' instead.
    mExhPre = 1
    mMasOpc = 1
    Me.Close()
  End Sub
  Private Sub btnUpc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpc.Click
    Cursor.Current = Cursors.WaitCursor
    Dim fv As New frmPos_Upc
    ' mUpc and mSku are both cleared before the look-up dialog so it starts with no leftover code.
    mUpc = ""
    mSku = ""
    fv.ShowDialog()
    fv.Dispose()
    Cursor.Current = Cursors.Default
    mMasOpc = 2
    Me.Close()
  End Sub
  Private Sub btnSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSku.Click
    Cursor.Current = Cursors.WaitCursor
    Dim fv As New frmPos_Sku
    mUpc = ""
    mSku = ""
    fv.ShowDialog()
    fv.Dispose()
    Cursor.Current = Cursors.Default
    mMasOpc = 3
    Me.Close()
  End Sub
  Private Sub btnCredito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredito.Click
    ' Position 44 of mVecPdv must be on before the employee flag at position 50 is checked; when
    ' it is off the form stays open and no close code is set.
    If Mid(mVecPdv, 44, 1) = "1" Then
      Select Case Mid(mVecEmp, 50, 1) = "1"
        Case "0"
          mMsg1 = "Opción no autorizada"
          mMsg1Aut = "NO  AUTORIZADO"
          mintMsgAut = 0
          Exhibir_Mensaje()
        Case "1"
          Cursor.Current = Cursors.WaitCursor
          Dim f As New frmPos_AsignarCredito
          f.ShowDialog()
          f.Dispose()
          Cursor.Current = Cursors.Default
      End Select
      mMasOpc = 9
      Me.Close()
    Else
      mMsg1 = "Opción no habilitada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
  End Sub
  ''' <summary>
  ''' Loads the image at strBoton; a missing or unreadable file leaves the button with no background
  ''' image.
  ''' </summary>
  Private Sub Asignar_BtnAsiNom()
    Try
      btnAsiNom.BackgroundImage = Image.FromFile(strBoton)
    Catch ex As Exception
      btnAsiNom.BackgroundImage = Nothing
    End Try
  End Sub
  Private Sub Asignar_BtnDlls()
    Try
      btnDlls.BackgroundImage = Image.FromFile(strBoton)
    Catch ex As Exception
      btnDlls.BackgroundImage = Nothing
    End Try
  End Sub
  Private Sub Asignar_BtnSalir()
    Try
      btnSalir.BackgroundImage = Image.FromFile(strBoton)
    Catch ex As Exception
      btnSalir.BackgroundImage = Nothing
    End Try
  End Sub
  Private Sub btnImpConsolidado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpConsolidado.Click
    ' When position 101 of mVecPos is on the consolidated print is refused and the form stays
    ' open; otherwise mImpCons = 1 and code 10 are set.
    If Mid(mVecPos, 101, 1) = "1" Then
      mMsg1 = "Opción no disponible"
      mMsg1Aut = "NO  AUTORIZADO - Tiene activado enviar a servidor de impresores"
      mintMsgAut = 0
      Exhibir_Mensaje()
    Else
      mImpCons = 1
      mMasOpc = 10
      Me.Close()
    End If
  End Sub
  Private Sub btnMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemo.Click
    ' Position 58 of mVecEmp gates the memo dialog; code 11 is set either way.
    Select Case Mid(mVecEmp, 58, 1) = "1"
      Case "0"
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
      Case "1"
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmPos_AsignarMemo
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = Cursors.Default
    End Select
    mMasOpc = 11
    Me.Close()
  End Sub
  Private Sub btnVtasDom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVtasDom.Click
    ' Position 52 of mVecEmp gates the telephone dialog; code 12 is set either way.
    Select Case Mid(mVecEmp, 52, 1) = "1"
      Case "0"
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
      Case "1"
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmPos_AsignarTelefono
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = Cursors.Default
    End Select
    mMasOpc = 12
    Me.Close()
  End Sub
  Private Sub btnFirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma.Click
    mFir = 1
    mMasOpc = 13
    Me.Close()
  End Sub
  Private Sub btnModTipo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModTipo.Click
    ' Position 93 of mVecEmp gates the type dialog; the refusal asks for a manager and code 14 is
    ' set either way.
    If Mid(mVecEmp, 93, 1) = "1" Then
      Cursor.Current = Cursors.WaitCursor
      Dim f As New frmPos_AsignarTipo
      f.ShowDialog()
      f.Dispose()
      Cursor.Current = Cursors.Default
    Else
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
    mMasOpc = 14
    Me.Close()
  End Sub
  Private Sub btnDuplicado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicado.Click
    ' mOpc = 5 and mTktCli = 0 are set before the reprint dialog opens, so that dialog starts with
    ' these values.
    If Mid(mVecEmp, 60, 1) = "1" Then
      Cursor.Current = Cursors.WaitCursor
      mOpc = 5
      mTktCli = 0
      Dim f As New frmPos_ReimprimirCtasCerr
      f.ShowDialog()
      f.Dispose()
      Cursor.Current = Cursors.Default
    Else
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
    mMasOpc = 15
    Me.Close()
  End Sub
  Private Sub btnCancCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancCta.Click
    ' The repartidor check runs only when position 36 of mVecPos is on; a non-empty strNumRep
    ' keeps the form open with no close code.
    If Mid(mVecPos, 36, 1) = "1" Then
      Verificar_PdvRep()
      If strNumRep <> "" Then
        mMsg1 = "Ya tiene asignado repartidor " & strNumRep
        mMsg1Aut = "NO AUTORIZADO"
        mintMsgAut = 0
        Beep()
        Exhibir_Mensaje()
        Exit Sub
      End If
    End If
    mMasOpc = 16
    Me.Close()
  End Sub
  Private Sub btnBasculaManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBasculaManual.Click
    ' When allowed, only mBasMan = 1 and code 17 are set; refusal keeps the form open.
    If Mid(mVecEmp, 79, 1) = "1" Then
      mBasMan = 1
      mMasOpc = 17
      Me.Close()
    Else
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
  End Sub
  Private Sub btnAsigPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsigPro.Click
    ' mSelProRep = 0 here and 1 in btnAsiRep_Click, so the same employee dialog, opened with
    ' mTipAut "3", serves both; both close with code 18.
    mAct = 0
    mSelProRep = 0
    If Mid(mVecEmp, 83, 1) = "1" Then
      mTipAut = "3"
      Cursor.Current = Cursors.WaitCursor
      Dim f5 As New frmPos_ConsultarEmp
      f5.ShowDialog()
      f5.Dispose()
      Cursor.Current = Cursors.Default
    Else
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
    mMasOpc = 18
    Me.Close()
  End Sub
  Private Sub btnAsiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiRep.Click
    mAct = 0
    mSelProRep = 1
    If Mid(mVecEmp, 83, 1) = "1" Then
      ' An account already assigned to a repartidor is refused only when position 36 of mVecPos is
      ' on; the form then stays open.
      Verificar_PdvRep()
      If strNumRep <> "" Then
        If Mid(mVecPos, 36, 1) = "1" Then
          mMsg1 = "Ya fue asignado al repartidor " & strNumRep
          mMsg1Aut = "NO  AUTORIZADO"
          mintMsgAut = 0
          Exhibir_Mensaje()
          Exit Sub
        End If
      End If
      mTipAut = "3"
      Cursor.Current = Cursors.WaitCursor
      Dim f5 As New frmPos_ConsultarEmp
      f5.ShowDialog()
      f5.Dispose()
      Cursor.Current = Cursors.Default
    Else
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
    mMasOpc = 18
    Me.Close()
  End Sub
  Private Sub btnTabPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabPre.Click
    ' mBolAutTabPre starts true and is turned false when position 92 of mVecEmp is off; code 19 is
    ' set in both cases.
    mBolAutTabPre = True
    If Mid(mVecEmp, 92, 1) <> "1" Then
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
      mBolAutTabPre = False
    End If
    mMasOpc = 19
    Me.Close()
  End Sub
  Private Sub btnExiUpcSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExiUpcSku.Click
    ' Position 41 of mVecPdv must be on; otherwise the form stays open with no code.
    If Mid(mVecPdv, 41, 1) = "1" Then
      mExhPre = 2
      mMasOpc = 20
      Me.Close()
    Else
      mMsg1 = "Opción no habilitada"
      mMsg1Aut = "NO  AUTORIZADO"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
  End Sub
  Private Sub btnImp2V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp2V.Click
    If Mid(mVecPos, 101, 1) = "1" Then
      mMsg1 = "Opción no disponible"
      mMsg1Aut = "NO  AUTORIZADO - Tiene activado enviar a servidor de impresores"
      mintMsgAut = 0
      Exhibir_Mensaje()
    Else
      mMasOpc = 21
      Me.Close()
    End If
  End Sub
  Private Sub btnPinPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinPad.Click
    mMasOpc = 22
    Me.Close()
  End Sub

  Private Sub btnGte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGte.Click
    ' A manager mode of 1 is cleared to 0; any other value is left as it is before closing with
    ' code 23.
    If mGte = 1 Then
      mGte = 0
    End If
    mMasOpc = 23
    Me.Close()
  End Sub

  Private Sub btnAltSku_Click(sender As Object, e As EventArgs) Handles btnAltSku.Click
    ' The form is minimised while the external executable runs with arguments mLic, modSvrSql, the
    ' literal 4 and mEmp; WaitForExit blocks this form until that process ends. A start failure is
    ' ignored and the window is restored either way; this handler never closes the form.
    If Mid(mVecEmp, 139, 1) = "1" Then
      Try
        Me.WindowState = FormWindowState.Minimized
        Process.Start(strPf & "\Soluciones Demo\Punto de Venta\DemoPdv.exe", mLic & " " & modSvrSql & " 4 " & mEmp).WaitForExit()
      Catch ex As Exception
      End Try
      Me.WindowState = FormWindowState.Normal
    Else
      Beep()
      mMsg1 = "Opción no autorizada"
      mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
      mintMsgAut = 0
      Exhibir_Mensaje()
    End If
  End Sub
  Private Sub btnDscPlu_Click(sender As Object, e As EventArgs) Handles btnDscPlu.Click
    ' Code 24 is set before the discount dialog opens, and mBtnSalir and mPorDsc are reset to 0
    ' first; refusal keeps the form open.
    If Mid(mVecEmp, 141, 1) = "1" Then
      mMasOpc = 24
      mBtnSalir = 0
      mPorDsc = 0
      Cursor.Current = Cursors.WaitCursor
      Dim f As New frmPos_ConsultarPluDsc
      f.ShowDialog()
      f.Dispose()
      Cursor.Current = Cursors.Default
      Me.Close()
      Exit Sub
    End If
    Beep()
    mMsg1 = "Opción no autorizada"
    mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
    mintMsgAut = 0
    Exhibir_Mensaje()
  End Sub
  Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
    ' Code 0 marks a plain exit with no option chosen.
    mMasOpc = 0
    Me.Close()
  End Sub
  ''' <summary>
  ''' Shows frmPos_Mensaje modally; callers set mMsg1, mMsg1Aut and mintMsgAut before calling.
  ''' </summary>
  Private Sub Exhibir_Mensaje()
    Cursor.Current = Cursors.WaitCursor
    Dim fv As New frmPos_Mensaje
    fv.ShowDialog()
    fv.Dispose()
    Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Builds a SQL literal: blank input gives the unquoted word NULL, otherwise quotes are doubled
  ''' and the trimmed text is wrapped, so "O'Hara" becomes 'O''Hara'.
  ''' </summary>
  Private Function PreparaStr(ByVal strValor As String) As String
    If strValor.Trim = "" Then
      PreparaStr = "NULL"
      Exit Function
    End If
    strValor = Replace(strValor, "'", "''")
    PreparaStr = "'" & strValor.Trim & "'"
  End Function
  ''' <summary>
  ''' Parameter counterpart of PreparaStr: blank input becomes DBNull.Value, anything else is passed
  ''' trimmed.
  ''' </summary>
  Private Function ValorParametro(ByVal strValor As String) As Object
    If strValor.Trim = "" Then
      Return DBNull.Value
    End If
    Return strValor.Trim
  End Function
  Private Sub Verificar_Resolucion()
    ' Only widths 1024 and 1366 move the form, both to Top 543; any other width leaves the
    ' position unchanged.
    Select Case mAncho
      Case 1024
        Me.Left = 0
        Me.Top = 543
      Case 1366
        Me.Left = 170
        Me.Top = 543
    End Select
  End Sub
  ''' <summary>
  ''' Opens cnnBDTkn only for the duration of Leer_PdvRep and disposes it afterwards.
  ''' </summary>
  Private Sub Verificar_PdvRep()
    cnnBDTkn.ConnectionString = modstrcnnBDPdv
    cnnBDTkn.Open()
    Leer_PdvRep()
    cnnBDTkn.Close()
    cnnBDTkn.Dispose()
  End Sub
  Private Sub Leer_PdvRep()
    Try
      ' Reset first, so a failed query leaves strNumRep empty, which callers read as no repartidor
      ' assigned.
      strNumRep = ""
      bolExisteTkn = False
      ' Looks up open rows, with PdvRep_Sta equal to '0', for the current account mCta; only the
      ' first row is read.
      strTkn = "SELECT * FROM PdvRep WHERE PdvRep_Cta = @Cta AND PdvRep_Sta = " & PreparaStr("0")
      cmdTkn = New SqlCommand(strTkn, cnnBDTkn)
      cmdTkn.Parameters.AddWithValue("@Cta", ValorParametro(mCta))
      dapTkn.SelectCommand = New SqlCommand(strTkn, cnnBDTkn)
      dapTkn.SelectCommand.Parameters.AddWithValue("@Cta", ValorParametro(mCta))
      darTkn = cmdTkn.ExecuteReader
      If darTkn.HasRows Then
        If darTkn.Read() Then
          Try
            ' Column 8 of that row is taken as the repartidor number; a null or non-string value
            ' leaves it empty.
            strNumRep = darTkn.GetString(8)
          Catch ex As Exception
            strNumRep = ""
          End Try
          bolExisteTkn = True
        End If
      End If
    Catch ex As Exception
    Finally
      cmdTkn.Dispose()
      dapTkn.Dispose()
      If darTkn IsNot Nothing Then
        darTkn.Close()
      End If
    End Try
  End Sub
  ''' <summary>
  ''' Fixes which button each aBtn number in vwBas refers to, e.g. aBtn 10 styles btnDlls and aBtn
  ''' 24 styles btnSalir.
  ''' </summary>
  Private Sub Cargar_teclado()
    intB6(1) = btnPre
    intB6(2) = btnUpc
    intB6(3) = btnSku
    intB6(4) = btnAsiNom
    intB6(5) = btnModNot
    intB6(6) = btnModPer
    intB6(7) = btnSepNot
    intB6(8) = btnFirma
    intB6(9) = btnVtasDom
    intB6(10) = btnDlls
    intB6(11) = btnCredito
    intB6(12) = btnCancCta
    intB6(13) = btnMemo
    intB6(14) = btnModTipo
    intB6(15) = btnImpConsolidado
    intB6(16) = btnDuplicado
    intB6(17) = btnBasculaManual
    intB6(18) = btnAsigPro
    intB6(19) = btnAsiRep
    intB6(20) = btnExiUpcSku
    intB6(21) = btnTabPre
    intB6(22) = btnPinPad
    intB6(23) = btnImp2V
    intB6(24) = btnSalir
    intB6(25) = btnGte
    intB6(26) = btnAltSku
  End Sub
  Private Sub Exhibe_Teclado()
    Leer_BtnTipoVenta()
    ' Each row is read field by field with its own default on failure: text and image empty, text
    ' shown (0), white letters (1), size 4 and bold (1).
    For intI = 0 To davBas.Count - 1
      Try
        intPan = davBas(intI)("aTab")
      Catch ex As Exception
        intPan = 0
      End Try
      Try
        intBtn = davBas(intI)("aBtn")
      Catch ex As Exception
        intBtn = 0
      End Try
      Try
        strTxt = davBas(intI)("aTxt").Trim
      Catch ex As Exception
        strTxt = ""
      End Try
      Try
        strAdj = davBas(intI)("aImg").Trim
      Catch ex As Exception
        strAdj = ""
      End Try
      Try
        intExhTxt = davBas(intI)("aExhTxt")
      Catch ex As Exception
        intExhTxt = 0
      End Try
      Try
        intNegBla = davBas(intI)("aLet")
      Catch ex As Exception
        intNegBla = 1
      End Try
      Try
        intTamLet = davBas(intI)("aTamLet")
      Catch ex As Exception
        intTamLet = 4
      End Try
      Try
        intNorNeg = davBas(intI)("aNorNeg")
      Catch ex As Exception
        intNorNeg = 1
      End Try
      ' Applies the values just read, which are passed through the shared fields rather than as
      ' arguments.
      Asignar_BotonPanTeclado()
    Next
  End Sub
  Private Sub Leer_BtnTipoVenta()
    Try
      cnnBDBas.ConnectionString = modstrcnnBDPdv
      cnnBDBas.Open()
      ' PreparaStr(6) produces the quoted literal '6', so only rows with aTab '6' are read,
      ' ordered by aBtn.
      strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(6) & " ORDER BY aBtn"
      dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
      dasBas = New DataSet
      dapBas.Fill(dasBas, "tabBas")
      datBas = dasBas.Tables("tabBas")
      ' On a failed fill davBas keeps the view it already held, so Exhibe_Teclado works from that
      ' instead.
      If Not dasBas Is Nothing Then
        davBas = New DataView
        davBas = dasBas.Tables("tabBas").DefaultView
      End If
    Catch ex As Exception
    Finally
      dapBas.Dispose()
      dasBas.Dispose()
      cnnBDBas.Close()
      cnnBDBas.Dispose()
    End Try
  End Sub
  Private Sub Asignar_BotonPanTeclado()
    Try
      ' Each step is wrapped on its own so one bad value does not stop the rest; an aBtn of 0 or
      ' above 26 finds no button and every step is skipped.
      intB6(intBtn).BackgroundImage = Nothing
    Catch ex As Exception
    End Try
    ' cbk is never assigned, so the next step sets the back colour to an empty Color before the
    ' row's own colour is applied.
    Dim cbk As Color
    Try
      intB6(intBtn).BackColor = cbk
    Catch ex As Exception
    End Try
    Try
      ' A value starting with a drive letter and ":\" is loaded as an image file. Anything else
      ' is treated as a colour name, such as "Red".
      If Mid(strAdj, 2, 2) <> ":\" Then
        Try
          intB6(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        ' strAdj is passed to Leer_Color through strImgX and the result comes back in strColor.
        strImgX = strAdj
        Leer_Color()
        Try
          intB6(intBtn).BackColor = strColor
        Catch ex As Exception
        End Try
      Else
        Try
          ' The image is added to lstImgBtn so the Disposed handler can release it later.
          Dim imgBtn As Image = Image.FromFile(strAdj)
          lstImgBtn.Add(imgBtn)
          intB6(intBtn).BackgroundImage = imgBtn
        Catch ex As Exception
        End Try
      End If
      Try
        ' aLet 0 gives black letters and 1 white; any other value leaves the fore colour
        ' unchanged.
        Select Case intNegBla
          Case 0
            intB6(intBtn).ForeColor = Black
          Case 1
            intB6(intBtn).ForeColor = White
        End Select
      Catch ex As Exception
      End Try
      ' Font size is aTamLet plus 6, so the default of 4 gives 10.
      intTam = intTamLet + 6
      Try
        Select Case intNorNeg
          Case 0
            intB6(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
          Case 1
            intB6(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
        End Select
      Catch ex As Exception
      End Try
    Catch ex As Exception
    End Try
    ' aExhTxt 0 shows the row's text and 1 blanks the caption; other values leave it unchanged.
    Select Case intExhTxt
      Case 0
        Try
          intB6(intBtn).Text = strTxt
        Catch ex As Exception
        End Try
      Case 1
        Try
          intB6(intBtn).Text = ""
        Catch ex As Exception
        End Try
    End Select
  End Sub
  Private Sub Combo_Colores()
    BindWebColors()
  End Sub
  ''' <summary>
  ''' Fills the combo with every KnownColor name and switches it to owner drawing, so
  ''' cmbWebColor_DrawItem paints each entry; Sorted then orders the names alphabetically.
  ''' </summary>
  Private Sub BindWebColors()
    cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
    cmbWebColor.ItemHeight = 20
    Dim WebColors() As String = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
    cmbWebColor.Items.AddRange(WebColors)
    cmbWebColor.Sorted = True
  End Sub
  Private Sub cmbWebColor_DrawItem(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DrawItemEventArgs) _
      Handles cmbWebColor.DrawItem
    ' An index of -1 means there is no item to paint.
    If e.Index = -1 Then
      Return
    End If
    Dim brushColor As Brush = New SolidBrush _
    (Drawing.Color.FromName(CStr(cmbWebColor.Items(e.Index))))
    ' Draws a 30-pixel outlined swatch, fills it one pixel inside, then writes the colour name
    ' starting at x = 35.
    e.Graphics.DrawRectangle(Pens.Black, _
        e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
    e.Graphics.FillRectangle(brushColor, e.Bounds.Left + 3, _
                      e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
    brushColor.Dispose()
    e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), _
      cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
    e.DrawFocusRectangle()
  End Sub
  Private Sub Leer_Color()
    ' In Visual Basic an empty string also equals Nothing, so both give an empty Color.
    If strImgX = Nothing Then
      strColor = Nothing
      Exit Sub
    End If
    Try
      ' Clearing the selection first means a name not found in the list leaves SelectedIndex at
      ' -1.
      cmbWebColor.SelectedIndex = -1
      cmbWebColor.SelectedItem = strImgX
    Catch ex As Exception
    End Try
    Try
      ' Items(-1) throws for an unknown name, so strColor falls back to an empty Color.
      strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
    Catch ex As Exception
      strColor = Nothing
    End Try
  End Sub
End Class
