' Builds a point-of-sale button board from a comma-separated text file, and handles key entry on
' the PLU capture form. Registrar_Tablero and Registrar_Tablero2 look up the board key strTabX,
' load up to ten fields per file line into strPluTab, insert the master PdvTbt row and let
' Grabar_Cardex or Grabar_Cardex2 insert one blank PdvTbc row per button. They then update each
' button that received a PLU. The routines pass data through form-level fields such as strTabX,
' strBtnX, strCveBtn, strCvePlu, strTab, strDatos and intErr instead of parameters, so the order
' in which these fields are set and read matters. The key handlers admit only digits in txtCve,
' validate a code once it reaches its maximum length, and then unlock the detail fields.
Imports System.IO.Path
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaMulPlu
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Creates board strTabX from the file named in strTxt. intErr ends at 1 when the lookup failed
  ''' or the board already exists, so callers test it after return. strVecExh starts as 100 "1"
  ''' characters, one per button, and each button that receives a PLU has its position turned to
  ''' "0".
  ''' </summary>
  Private Sub Registrar_Tablero()
    Dim strV1() As String
    intErr = 0
    strVecExh = StrDup(100, "1") ' campos exhibidos en 1
    strVecCua = StrDup(100, "0") ' campos permitidos en 0
    Cursor.Current = Cursors.WaitCursor
    ' Leer_Tablero opens and disposes cnnBDPdv itself, so the connection is closed again when this
    ' method continues.
    Leer_Tablero()
    If intErr <> 0 Then
      Exit Sub
    End If
    If bolExiste Then
      Beep()
      MessageBox.Show("El tablero " & strTabX & " ya existe", "No autorizado...", _
                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
      intErr = 1
      Exit Sub
    End If
    ' limpiar arreglo
    For intI = 0 To 10
      For intJ = 0 To 10
        strPluTab(intI, intJ) = ""
      Next
    Next
    ' cargar arreglo con datos del archivo
    intI = 1
    FileOpen(2, strTxt, OpenMode.Input)
    Do While Not EOF(2)
      strLinea = LineInput(2)
      strV1 = Microsoft.VisualBasic.Split(strLinea, ",")
      For intJ = 0 To 9
        ' A line with fewer than ten fields puts strV1(intJ) out of range, and the catch stores an
        ' empty string so that button is skipped later. Fields past the tenth are ignored.
        Try
          strPluTab(intI, intJ + 1) = strV1(intJ)
        Catch ex As Exception
          strPluTab(intI, intJ + 1) = ""
        End Try
      Next
      intI = intI + 1
    Loop
    FileClose(2)
    ' strNomLx is reused as the caption of each button in the loop below, so the board name has to
    ' be written to PdvTbt before that loop starts.
    If strNomLx = "" Then
      strNomLx = "TABLERO " & strTabX
    End If
    ' grabar maestro de tableros
    strTab = "INSERT INTO PdvTbt VALUES (" + _
              PreparaStr(strTabX) + "," + _
              PreparaStr(strNomLx) + "," + _
              PreparaStr(strVecExh) + "," + _
              PreparaStr(strVecCua) + "," + _
              PreparaStr("0") + ")"
    dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
    strDatos = strTab
    Actualiza_datos()
    ' Grabar_Cardex inserts the 100 blank PdvTbc rows that the UPDATE statements below target. A
    ' button whose row was never inserted would be matched by nothing.
    Grabar_Cardex()
    ' actualizar botones
    cnnBDPlu2.ConnectionString = modstrcnnBDPdv
    cnnBDPlu2.Open()
    cnnBDPdv.ConnectionString = modstrcnnBDPdv
    cnnBDPdv.Open()
    For intI = 1 To 10
      For intJ = 1 To 10
        intBtn = intI + (10 * (intJ - 1))
        Try
          strBtnX = intBtn.ToString.Trim
        Catch ex As Exception
          strBtnX = ""
        End Try
        ' Left-pads the number to three digits: 22 becomes "022" and 100 stays "100". This matches
        ' the numbering Grabar_Cardex used, so strCveBtn finds the inserted row.
        strBtnX = StrDup(3 - Len(strBtnX), "0") + intBtn.ToString
        Try
          strCvePlu = strPluTab(intI, intJ).Trim
        Catch ex As Exception
          strCvePlu = ""
        End Try
        If strCvePlu = "" Then
          Continue For
        End If
        Leer_Plu2()
        ' An unknown PLU gets its own code as caption and the red image. A known PLU with a bitmap
        ' from Leer_Bmp shows only that image with an empty caption. Otherwise it gets the blue
        ' image and strNomLx is left as it stands.
        If bolExistePlu = False Then
          strNomLx = strCvePlu
          Try
            strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\Rojo1.PNG"
          Catch ex As Exception
          End Try
          intNegBlaX = 1
          intTamLetX = 4
          intNorNegX = 1
        Else
          Leer_Bmp()
          If bolExistePlu = True Then
            strImgX = strBmp
            strNomLx = ""
          Else
            Try
              strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\azul6.PNG"
            Catch ex As Exception
            End Try
          End If
          intNegBlaX = 1
          intTamLetX = 4
          intNorNegX = 1
        End If
        ' The button key is the board key followed by the three-digit number, the same form
        ' Grabar_Cardex inserted.
        strCveBtn = strTabX + strBtnX
        strTab = "UPDATE PdvTbc SET " + _
                  "PdvTbc_Plu = " + PreparaStr(strCvePlu) + " ," + _
                  "PdvTbc_Txt = " + PreparaStr(strNomLx) + " ," + _
                  "PdvTbc_Img = " + PreparaStr(strImgX) + " ," + _
                  "PdvTbc_NegBla = " + PreparaStr(intNegBlaX) + " ," + _
                  "PdvTbc_TamLet = " + PreparaStr(intTamLetX) + " ," + _
                  "PdvTbc_NorNeg = " + PreparaStr(intNorNegX) + " ," + _
                  "PdvTbc_Mod = " + PreparaStr(0) + " " + _
                  "WHERE PdvTbc_Cve = " + PreparaStr(strCveBtn)
        dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos2()
        ' Val("022") is 22, so the 22nd character of the vector becomes "0". The whole vector is
        ' then rewritten to PdvTbt after every button.
        Mid(strVecExh, CInt(Val(strBtnX)), 1) = "0"
        strTab = "UPDATE PdvTbt SET " + _
                  "PdvTbt_Exh = " + PreparaStr(strVecExh) + " " + _
                  "WHERE PdvTbt_Cve = " + PreparaStr(strTabX)
        dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos2()
      Next
    Next
    cnnBDPlu2.Close()
    cnnBDPlu2.Dispose()
    cnnBDPdv.Close()
    cnnBDPdv.Dispose()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Same import as Registrar_Tablero for unattended runs. Failures are logged through
  ''' Grabar_ErrLog with the file name in strTxt. cnnBDPdv is neither opened nor closed here, so the
  ''' caller must already have it open for Leer_Tablero2, Grabar_Cardex2 and every update.
  ''' </summary>
  Private Sub Registrar_Tablero2()
    Dim strV1() As String
    intErr = 0
    strVecExh = StrDup(100, "1") ' campos exhibidos en 1
    strVecCua = StrDup(100, "0") ' campos permitidos en 0
    Cursor.Current = Cursors.WaitCursor
    Leer_Tablero2()
    If intErr <> 0 Then
      strMsgLog = strTxt + "  No se pudo consultar el tablero " & strTabX
      Grabar_ErrLog()
      Exit Sub
    End If
    If bolExiste Then
      ' Leer_Tablero2 leaves intErr at 0 when it finds the board, so an existing board sets the
      ' error here.
      intErr = 1
      strMsgLog = strTxt + "  El tablero " & strTabX & " ya existe"
      Grabar_ErrLog()
      Exit Sub
    End If
    ' limpiar arreglo
    For intI = 0 To 10
      For intJ = 0 To 10
        strPluTab(intI, intJ) = ""
      Next
    Next
    ' cargar arreglo con datos del archivo
    intI = 1
    FileOpen(2, strTxt, OpenMode.Input)
    Do While Not EOF(2)
      strLinea = LineInput(2)
      strV1 = Microsoft.VisualBasic.Split(strLinea, ",")
      For intJ = 0 To 9
        Try
          strPluTab(intI, intJ + 1) = strV1(intJ)
        Catch ex As Exception
          strPluTab(intI, intJ + 1) = ""
        End Try
      Next
      intI = intI + 1
    Loop
    FileClose(2)
    If strNomLx = "" Then
      strNomLx = "TABLERO " & strTabX
    End If
    ' grabar maestro de tableros
    strTab = "INSERT INTO PdvTbt VALUES (" + _
              PreparaStr(strTabX) + "," + _
              PreparaStr(strNomLx) + "," + _
              PreparaStr(strVecExh) + "," + _
              PreparaStr(strVecCua) + "," + _
              PreparaStr("0") + ")"
    dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
    strDatos = strTab
    Actualiza_datos2()
    Grabar_Cardex2()
    ' actualizar botones
    For intI = 1 To 10
      For intJ = 1 To 10
        intBtn = intI + (10 * (intJ - 1))
        Try
          strBtnX = intBtn.ToString.Trim
        Catch ex As Exception
          strBtnX = ""
        End Try
        strBtnX = StrDup(3 - Len(strBtnX), "0") + intBtn.ToString
        Try
          strCvePlu = strPluTab(intI, intJ).Trim
        Catch ex As Exception
          strCvePlu = ""
        End Try
        ' Codes starting with 81 become 890 plus their fourth and fifth characters, dropping the
        ' third: "81512" becomes "89012". An empty code passes through unchanged because its Mid
        ' is "", so the empty test below still skips it.
        If Mid(strCvePlu, 1, 2) = "81" Then
          strCvePlu = "890" + Mid(strCvePlu, 4, 2)
        End If
        If strCvePlu = "" Then
          Continue For
        End If
        Leer_Plu2()
        If bolExistePlu = False Then
          strNomLx = strCvePlu
          Try
            strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\Rojo1.PNG"
          Catch ex As Exception
          End Try
          intNegBlaX = 1
          intTamLetX = 4
          intNorNegX = 1
        Else
          Leer_Bmp()
          If bolExistePlu = True Then
            strImgX = strBmp
            strNomLx = ""
          Else
            Try
              strImgX = "C:\SierraDocs\Pdv\Botones\Nuevos\azul6.PNG"
            Catch ex As Exception
            End Try
          End If
          intNegBlaX = 1
          intTamLetX = 4
          intNorNegX = 1
        End If
        strCveBtn = strTabX + strBtnX
        strTab = "UPDATE PdvTbc SET " + _
                  "PdvTbc_Plu = " + PreparaStr(strCvePlu) + " ," + _
                  "PdvTbc_Txt = " + PreparaStr(strNomLx) + " ," + _
                  "PdvTbc_Img = " + PreparaStr(strImgX) + " ," + _
                  "PdvTbc_NegBla = " + PreparaStr(intNegBlaX) + " ," + _
                  "PdvTbc_TamLet = " + PreparaStr(intTamLetX) + " ," + _
                  "PdvTbc_NorNeg = " + PreparaStr(intNorNegX) + " ," + _
                  "PdvTbc_Mod = " + PreparaStr(0) + " " + _
                  "WHERE PdvTbc_Cve = " + PreparaStr(strCveBtn)
        dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos2()
        Mid(strVecExh, CInt(Val(strBtnX)), 1) = "0"
        strTab = "UPDATE PdvTbt SET " + _
                  "PdvTbt_Exh = " + PreparaStr(strVecExh) + " " + _
                  "WHERE PdvTbt_Cve = " + PreparaStr(strTabX)
        dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDPdv)
        strDatos = strTab
        Actualiza_datos2()
      Next
    Next
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Inserts button rows 001 to 100 for strTabX. It opens cnnBDPdv and cnnBDTab for the duration
  ''' and disposes both at the end, so a caller must reopen cnnBDPdv before using it again.
  ''' </summary>
  Private Sub Grabar_Cardex()
    cnnBDTab.ConnectionString = modstrcnnBDPdv
    cnnBDTab.Open()
    cnnBDPdv.ConnectionString = modstrcnnBDPdv
    cnnBDPdv.Open()
    For intI = 1 To 100
      ' For intI = 7 this gives "007", and strCveBtn becomes strTabX + "007". Grabar_Boton reads
      ' both fields.
      strBtnX = StrDup(3 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
      strCveBtn = strTabX + strBtnX
      Grabar_Boton()
    Next
    cnnBDTab.Close()
    cnnBDTab.Dispose()
    cnnBDPdv.Close()
    cnnBDPdv.Dispose()
  End Sub

  ''' <summary>
  ''' Same inserts as Grabar_Cardex, but on a cnnBDPdv the caller has already opened and keeps open.
  ''' </summary>
  Private Sub Grabar_Cardex2()
    For intI = 1 To 100
      strBtnX = StrDup(3 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
      strCveBtn = strTabX + strBtnX
      Grabar_Boton()
    Next
  End Sub

  ''' <summary>
  ''' Inserts one empty button row built from strCveBtn, strTabX and strBtnX, which the caller sets
  ''' first. With an empty strTabX nothing is written.
  ''' </summary>
  Private Sub Grabar_Boton()
    If strTabX = "" Then
      Exit Sub
    End If
    strTab = "INSERT INTO PdvTbc VALUES (" + _
              PreparaStr(strCveBtn) + "," + _
              PreparaStr(strTabX) + "," + _
              PreparaStr(strBtnX) + "," + _
              PreparaStr("") + "," + _
              PreparaStr("") + "," + _
              PreparaStr("") + "," + _
              PreparaStr(0) + "," + _
              PreparaStr(4) + "," + _
              PreparaStr(0) + "," + _
              PreparaStr("0") + "," + _
              PreparaStr("") + ")"
    dapTab.InsertCommand = New SqlCommand(strTab, cnnBDPdv)
    strDatos = strTab
    Actualiza_datos2()
  End Sub

  ''' <summary>
  ''' Looks up strTabX in PdvTbt on its own connection. It reports presence through bolExiste, and
  ''' failure through intErr = 1 plus a message box. intErr is only ever set here, never cleared, so
  ''' callers reset it first. The Finally block releases everything, including on the early Exit Sub
  ''' paths.
  ''' </summary>
  Private Sub Leer_Tablero()
    Try
      ' Set before the query, so an empty result reports the board as absent; an error sets intErr.
      bolExiste = False
      cnnBDPdv.ConnectionString = modstrcnnBDPdv
      cnnBDPdv.Open()
      strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " + PreparaStr(strTabX)
      cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
      dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
      darPdv = cmdPdv.ExecuteReader
      ' A single readable row is enough to count the board as existing; none of its columns are
      ' read.
      If darPdv.HasRows = False Then
        Exit Sub
      End If
      If darPdv.Read = False Then
        Exit Sub
      End If
      bolExiste = True
    Catch ex As Exception
      intErr = 1
      MessageBox.Show(ex.Message.ToString)
    Finally
      cmdPdv.Dispose()
      dapPdv.Dispose()
      If Not darPdv Is Nothing Then darPdv.Close()
      cnnBDPdv.Close()
      cnnBDPdv.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' Same lookup on the caller's already open cnnBDPdv, which is left open afterwards.
  ''' </summary>
  Private Sub Leer_Tablero2()
    Try
      bolExiste = False
      strPdv = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = " + PreparaStr(strTabX)
      cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
      dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
      darPdv = cmdPdv.ExecuteReader
      If darPdv.HasRows = False Then
        Exit Sub
      End If
      If darPdv.Read = False Then
        Exit Sub
      End If
      bolExiste = True
    Catch ex As Exception
      intErr = 1
      MessageBox.Show(ex.Message.ToString)
    Finally
      cmdPdv.Dispose()
      dapPdv.Dispose()
      If Not darPdv Is Nothing Then darPdv.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Appends one fixed-width report line to strMsg: the code padded to 5 characters, the long and
  ''' short names to 30, and three prices right-aligned in 12 columns. For example, decP1 = 5.5
  ''' formats as "5.50" after 8 spaces. Each value must fit its width, since StrDup rejects a
  ''' negative count. The padded strCvePlu, strNomL and strNomC stay padded afterwards. intErr rises
  ''' once per line, so it counts reported entries.
  ''' </summary>
  Private Sub Asignar_Mensaje()
    strCvePlu = strCvePlu + StrDup(5 - Len(strCvePlu), " ")
    strNomL = strNomL + StrDup(30 - Len(strNomL), " ")
    strNomC = strNomC + StrDup(30 - Len(strNomC), " ")
    strMsg = strMsg + ":  " + _
             strCvePlu + "  " + _
             strNomL + "  " + _
             strNomC + " " + _
             StrDup(12 - Len(Format(decP1, "##0.00")), " ") + Format(decP1, "##0.00").ToString + _
             StrDup(12 - Len(Format(decP2, "##0.00")), " ") + Format(decP2, "##0.00").ToString + _
             StrDup(12 - Len(Format(decP3, "##0.00")), " ") + Format(decP3, "##0.00").ToString
    Crear_ArchivoTxt()
    intErr = intErr + 1
  End Sub

  ''' <summary>
  ''' Writes strMsg to file number 3, which the caller must have open for output, then ends the
  ''' line. A failing Print is only shown in a message box, and the line end is still written.
  ''' </summary>
  Private Sub Crear_ArchivoTxt()
    strLinea2 = ""
    Try
      strLinea2 = strMsg
    Catch ex As Exception
      MessageBox.Show(ex.Message.ToString)
    End Try
    Try
      Print(3, strLinea2)
    Catch ex As Exception
      MessageBox.Show(ex.Message.ToString)
    End Try
    PrintLine(3)
  End Sub

  ''' <summary>
  ''' Resets the form for the next code. Fields are shown again only in mode 0, and txtCve is
  ''' re-enabled and focused.
  ''' </summary>
  Private Sub Finalizar()
    Dim intX As Integer
    Cursor.Current = Cursors.WaitCursor
    Exhibe_Plu()
    Inicializar_Campos()
    Verificar_CmbMod()
    Verificar_Grabar()
    intX = cmbPluMod2.SelectedIndex()
    If intX = 0 Then
      Exhibir_Campos(True)
    End If
    txtCve.Enabled = True
    txtCve.Focus()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Validation runs only once the text reaches MaxLength, so a shorter code waits for
  ''' txtCve_KeyDown to pad it with spaces. bLoad suppresses validation while the form loads.
  ''' </summary>
  Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
    If bLoad = True Then
      Exit Sub
    End If
    If Len(txtCve.Text) <> txtCve.MaxLength Then
      Exit Sub
    End If
    ErrorProv.SetError(txtCve, "")
    Inicia_Campos()
    If Len(txtCve.Text.Trim) = 0 Then
      Beep()
      ErrorProv.SetError(txtCve, "Debe indicar un valor.")
      txtCve.Focus()
      Exit Sub
    End If
    ErrorProv.SetError(txtCve, "")
    ' The string from Mid is compared with the number 0, so it is converted numerically, and a
    ' leading "0" is rejected.
    If Mid(txtCve.Text, 1, 1) = 0 Then
      Beep()
      ErrorProv.SetError(txtCve, "No se permite supercategoria 0.")
      txtCve.Focus()
      Exit Sub
    End If
    ErrorProv.SetError(txtCve, "")
    ' A trimmed length of 4 is the only length refused here, which leaves 1, 2, 3 and 5.
    If Len(txtCve.Text.Trim) = 4 Then
      Beep()
      ErrorProv.SetError(txtCve, "El plu debe ser de 1, 2, 3 o 5 dígitos.")
      txtCve.Focus()
      Exit Sub
    End If
    ErrorProv.SetError(txtCve, "")
    ' Both mode 0 (plu) and mode 1 (modificador) reject a code that Leer_Plu or Buscar_Plu reports
    ' as existing, and the modifier also needs exactly five digits. On success the key is locked
    ' and the detail fields are enabled.
    Select Case cmbPluMod2.SelectedIndex
      Case 0 ' plu
        Leer_Plu()
        If bolExistePlu = True Then
          Beep()
          ErrorProv.SetError(txtCve, "El plu ya existe.")
          txtCve.Focus()
          Exit Sub
        End If
        ErrorProv.SetError(txtCve, "")
        Buscar_Plu()
        If bolExistePlu = True Then ' existe
          Beep()
          ErrorProv.SetError(txtCve, "El plu ya está registrado.")
          txtCve.Focus()
          Exit Sub
        End If
        ErrorProv.SetError(txtCve, "")
        txtCve.Enabled = False
        Habilitar_Campos(True)
        txtNomL.Focus()
      Case 1 ' modificador
        If Len(txtCve.Text.Trim) <> 5 Then
          Beep()
          ErrorProv.SetError(txtCve, "El modificador debe ser de 5 digitos.")
          txtCve.Focus()
          Exit Sub
        End If
        Leer_Plu()
        If bolExistePlu = True Then ' existe
          Beep()
          ErrorProv.SetError(txtCve, "El plu y existe.")
          txtCve.Focus()
          Exit Sub
        End If
        Buscar_Plu()
        If bolExistePlu Then ' existe
          Beep()
          ErrorProv.SetError(txtCve, "El plu ya esta registrado.")
          txtCve.Focus()
          Exit Sub
        End If
        txtCve.Enabled = False
        Habilitar_Campos(True)
        txtNomL.Focus()
    End Select
    ' A PLU shorter than five digits gets Exhibir_Campos(False) after its fields were already
    ' enabled.
    Select Case cmbPluMod2.SelectedIndex
      Case 0 ' captura de plu
        If Len(txtCve.Text.Trim) <> 5 Then
          Exhibir_Campos(False)
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Pads the trimmed code with trailing spaces to five characters. The change of Text raises
  ''' txtCve_TextChanged. An empty box just keeps focus.
  ''' </summary>
  Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
      If Len(txtCve.Text) <> 0 Then
        txtCve.Text = txtCve.Text.Trim + StrDup(5 - Len(txtCve.Text.Trim), " ")
      Else
        txtCve.Focus()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Setting Handled drops Enter, Tab and Escape characters, and anything that is neither a digit
  ''' nor a control character, so only digits and editing keys such as Backspace reach the box.
  ''' </summary>
  Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
    If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
      e.Handled = True
    Else
      If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Exit Sub
      End If
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' ValidaDesc decides whether focus may move on to the short name.
  ''' </summary>
  Private Sub txtNomL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNomL.KeyDown
    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
      If ValidaDesc() = False Then
        txtNomL.Focus()
      Else
        txtNomC.Focus()
      End If
    End If
  End Sub

  ''' <summary>
  ''' An empty IVA table defaults to "0". The assignment raises txtTabIva_TextChanged, which runs
  ''' the query only if the length equals MaxLength.
  ''' </summary>
  Private Sub txtTabIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIva.KeyDown
    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
      If txtTabIva.Text = "" Then
        txtTabIva.Text = "0"
      End If
      txtPre1.Focus()
    End If
  End Sub

  Private Sub txtTabIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress
    If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
      e.Handled = True
    Else
      If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Exit Sub
      End If
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' The query is left in strIva before Leer_Iva runs, and bolExisteIva is read afterwards. A
  ''' missing table keeps focus here with an error; a found one moves on to the first price.
  ''' </summary>
  Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
    If Len(txtTabIva.Text) <> txtTabIva.MaxLength Then
      Exit Sub
    End If
    strIva = "SELECT * FROM PdvIva WHERE PdvIva_Cve = " + PreparaStr(txtTabIva.Text)
    Leer_Iva()
    If bolExisteIva = False Then
      Beep()
      ErrorProv.SetError(txtTabIva, "No existe tabla de iva")
      txtTabIva.Focus()
    Else
      ErrorProv.SetError(txtTabIva, "")
      txtPre1.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Same defaulting as txtTabIva, but for the second IVA field, moving focus to txtVal1.
  ''' </summary>
  Private Sub txtTabIva2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIva2.KeyDown
    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
      If txtTabIva2.Text = "" Then
        txtTabIva2.Text = "0"
      End If
      txtVal1.Focus()
    End If
  End Sub

End Class
