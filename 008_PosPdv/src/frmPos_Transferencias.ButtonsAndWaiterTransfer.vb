' Paints the form's buttons from the vwBas rows with aTab 7, and runs a shift change that hands
' one employee's accounts with status "0" to another. Asignar_Boton and Asignar_Boton7 copy the
' row at intI of davBas7 into form fields, and Asignar_BotonPan or Exhibe_BtnRep draw
' intB7(intBtn) or btn(intI) from those fields, so intI and intBtn must be set first. The shift
' change takes three clicks: btnCambTur shows btnDeMes, btnDeMes picks the source employee and
' loads his accounts into davCtaF, and btnAmes picks the target, confirms, updates PdvCta and logs
' every moved line and account. Iniciar_Gte puts the buttons back after a finish or cancel, and
' all state moves through form fields, not parameters.
Imports System.Data.SqlClient

Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

#Region "DECLARACION DE VARIABLES"

    '----------------------------------

#End Region


#Region "DECLARACION DE COMPONENTES"
#End Region

#Region "Asignar_Boton"
    ''' <summary>
    ''' Each column read falls back when it is missing, DBNull or not numeric: caption "", image "",
    ''' show-text 0, letter colour 1, size 4, bold 1. The button is then always painted.
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            ' Trim on a DBNull value throws, so an empty aTxt cell lands in the Catch, as does an
            ' intI past the end of davBas7.
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CInt(davBas7(intI)("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI)("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI)("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI)("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()
    End Sub
#End Region

#Region "Asignar_BotonPan"
    ''' <summary>
    ''' Draws intB7(intBtn) from the fields filled by Asignar_Boton or Asignar_Boton7, resetting
    ''' image and colour first so nothing from an earlier row stays on the button.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Dim colNul As Color
        Try
            ' The old image is detached before it is disposed, so the button never points at a
            ' disposed bitmap and repeated repaints release the previous bitmap.
            Dim imgAnt As Image = intB7(intBtn).BackgroundImage
            intB7(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try
        Try
            ' colNul is the default Color.Empty, which puts the button back on its inherited back
            ' colour.
            intB7(intBtn).BackColor = colNul
        Catch ex As Exception
        End Try
        ' A letter value other than 0 or 1 leaves the current fore colour.
        Select Case intLet
            Case 0
                intB7(intBtn).ForeColor = Color.Black
            Case 1
                intB7(intBtn).ForeColor = Color.White
        End Select
        '--------------------------------------------------------
        '--------------------------------------------------------
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' Only characters 2 and 3 are tested: "C:\a.jpg" gives ":\" and loads a file, while
            ' any other text, including "", goes to Leer_Color as a colour key through strImgX.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                ' If the strColor that Leer_Color leaves cannot be assigned, the button falls back
                ' to the inherited colour.
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
                intB7(intBtn).BackColor = colNul
            End Try
        Else
            Try
                ' Image.FromFile keeps the file open until the image is disposed, which is why the
                ' previous image is disposed above; a missing or unreadable file leaves no image.
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                intB7(intBtn).BackgroundImage = Nothing
            End Try
        End If
        ' 0 shows the caption and 1 hides it for image-only buttons; other values leave the text
        ' as it was.
        Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
        End Select
        ' Point size is aTamLet plus 6, so the default 4 gives a 10 point font in the mFuente
        ' family.
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub
#End Region

#Region "Leer_BtnBas7"
    ''' <summary>
    ''' Loads every vwBas row with aTab 7, ordered by aBtn, so index intI of davBas7 follows button
    ''' order. Errors are swallowed and davBas7 keeps its earlier value, so the Asignar_ routines
    ''' then fall back to their defaults.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " " & _
                      "ORDER BY aBtn"

            dapBas7.SelectCommand() = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' Fill has already copied the rows into memory, so the connection can be closed here.
            ' davBas7 still holds the table after the DataSet is disposed.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
#End Region

#Region "Cargar_Btn1"
    ''' <summary>
    ''' Maps the designer buttons btnA to btnZ onto btn(1) to btn(26) and btnProRep onto btn(27);
    ''' index 0 is not set here, so Exhibe_BtnRep needs intI in 1 to 27.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnProRep
    End Sub
#End Region

#Region "Asignar_Boton7"
    ''' <summary>
    ''' Reads the same columns and defaults as Asignar_Boton, but the caption goes to strTxt7 and
    ''' the button is painted only when intSta is 0.
    ''' </summary>
    Private Sub Asignar_Boton7()

        Try
            strTxt7 = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CInt(davBas7(intI)("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI)("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI)("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI)("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        If intSta = 0 Then Asignar_BotonPan()

    End Sub
#End Region

#Region "Extender_Dar"
 
    ''' <summary>
    ''' Like Asignar_BotonPan but draws btn(intI) and sets no caption. On a failed colour or image
    ''' it keeps the reset state, and a bad index fails silently inside the Try blocks.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Dim colNul As Color
        Try
            Dim imgAnt As Image = btn(intI).BackgroundImage
            btn(intI).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = colNul
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        '--------------------------------------------------------
        '--------------------------------------------------------
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' Same drive-letter test as Asignar_BotonPan decides between colour key and image
            ' file.
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        ' Same size rule: aTamLet plus 6 points.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "grdProReg: Click-2015-09-21"
    ''' <summary>
    ''' The handler has no body, so cell clicks on grdCdxD do nothing here.
    ''' </summary>
    Private Sub grdCdxD_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCdxD.CellClick
    End Sub
#End Region

#Region " btnCambTur: Click-2015-09-21"
    ''' <summary>
    ''' First step of the shift change: btnCambTur stays disabled until Iniciar_Gte, so the sequence
    ''' cannot be restarted halfway.
    ''' </summary>
    Private Sub btnCambTur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCambTur.Click

        btnDeMes.Visible = True
        btnDeMes.Enabled = True
        btnCambTur.Enabled = False
    End Sub

#End Region

#Region " btnDeMes: Click-2015-09-21"
    Private Sub btnDeMes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeMes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmUsr As New frmPos_ConsultarEmp
        ' The modal lookup returns its result in mSalir, mPro and mNomProL; mSalir = 1 means the
        ' choice was cancelled and everything resets.
        frmUsr.ShowDialog()
        frmUsr.Dispose()
        Cursor.Current = Cursors.Default

        If mSalir = 1 Then
            Iniciar_Gte()
            Exit Sub
        End If
        btnDeMes.Enabled = False
        PicFle.Visible = True
        btnAmes.Visible = True
        btnAmes.Enabled = True

        '----------------------------------------------------- 
        strEmp1 = mPro
        strNomEmp1 = mNomProL
        '----------------------------- 
        strCtaF = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " " & _
                  "AND aAbr = " & PreparaStr(strEmp1)
        ' strCtaF is set before Exhibe_Ctas, and the count check and btnAmes_Click both read
        ' davCtaF, so its rows are the source employee's account list for the transfer.
        Exhibe_Ctas()
        ' With no accounts the user gets a message and the buttons reset, so btnAmes never
        ' appears.
        If davCtaF.Count = 0 Then
            mMsg1Aut = "NO  AUTORIZADO"
            mMsg1 = "No tiene cuentas abiertas"
            Exhibe_Msg()
            Iniciar_Gte()
            Exit Sub
        End If


    End Sub

#End Region

#Region " btnAmes: Click-2015-09-21"
    ''' <summary>
    ''' Final step; it needs strEmp1, strNomEmp1 and davCtaF left by btnDeMes_Click.
    ''' </summary>
    Private Sub btnAmes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAmes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmUsr As New frmPos_ConsultarEmp
        frmUsr.ShowDialog()
        frmUsr.Dispose()
        Cursor.Current = Cursors.Default
        '----------------------------------------------------- 
        strEmp2 = mPro
        strNomEmp2 = mNomProL
        If mSalir = 1 Then
            Iniciar_Gte()
            Exit Sub
        End If

        Beep()
        '--------------------------------------
        Select Case davCtaF.Count
            ' One account gets the singular question, any other count the plural one; Button2 (No)
            ' is the default, so Enter does not transfer.
            Case 1
                Respuesta = MessageBox.Show("¿ Desea transferir la cuenta " & "" & _
                                            Chr(13) & "De " & strEmp1 & " " & strNomEmp1 & "" & _
                                            Chr(13) & "A  " & strEmp2 & " " & strNomEmp2 & "" & _
                                             Chr(13) & "" & Chr(13) & "Confirmar...", _
                                            "Cambio de turno - Transferir cuenta.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button2)
            Case Else
                Respuesta = MessageBox.Show("¿ Desea transferir las " & davCtaF.Count.ToString & " cuentas" & "" & _
                                            Chr(13) & "De " & strEmp1 & " " & strNomEmp1 & "" & _
                                            Chr(13) & "A   " & strEmp2 & " " & strNomEmp2 & "" & _
                                            Chr(13) & "" & Chr(13) & "Confirmar...", _
                                            "Cambio de turno - Transferir cuentas.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button2)
        End Select
        ' On No nothing resets, so btnAmes stays enabled and another target can be picked.
        If Respuesta = vbYes Then
            Try
            '------------------------------------
            strCtaF = "UPDATE PdvCta SET " & _
                      "PdvCta_Abr = " & PreparaStr(strEmp2) & " " & _
                      "WHERE PdvCta_Abr = " & PreparaStr(strEmp1) & " " & _
                      "AND PdvCta_StaAbi = " & PreparaStr("0")

            ' A single UPDATE moves every PdvCta row of strEmp1 with status "0" to strEmp2 through
            ' Actualiza_datos, before any logging, so the loop below works from the list read
            ' earlier.
            dapCtaF.UpdateCommand = New SqlCommand(strCtaF, cnnBDCtaF)
            strDatos = strCtaF
            Actualiza_datos()
            '-----------------------------------
            cnnBDCtaF.ConnectionString = modstrcnnBDPdv
            cnnBDCtaF.Open()
            cnnBDCdxP.ConnectionString = modstrcnnBDPdv
            cnnBDCdxP.Open()

            ' strHor is 24-hour time, such as "14:05"; strHor and strTip are the same for every
            ' record written in this transfer.
            strHor = Now.ToString("HH:mm")
            strTip = "0"

            ' intI is the form field also used for button painting, so this loop overwrites it.
            For intI = 0 To davCtaF.Count - 1
                Try
                    mCta = davCtaF(intI)("aCta")
                Catch ex As Exception
                    mCta = ""
                End Try
                ' The account number stays the same; only the holder changes, from mAbr to mAbr2.
                mCta2 = mCta
                mAbr = strEmp1
                mAbr2 = strEmp2

                Try
                    ' A subtotal of 100 and tax of 16 give 116; a DBNull in either column makes
                    ' the sum throw and gives 0.
                    decExtX = CDec(davCtaF(intI)("aSub") + davCtaF(intI)("aIva"))
                Catch ex As Exception
                    decExtX = 0
                End Try
                Try
                    ' A missing or non-numeric aCon gives -1, so that account writes no log rows,
                    ' although the UPDATE has already moved it.
                    intPtr = CInt(davCtaF(intI)("aCon"))
                Catch ex As Exception
                    intPtr = -1
                End Try

                If intPtr >= 0 Then
                    Leer_CdxP()
                    ' intPlu holds the number of lines read for this account.
                    intPlu = davCdxP.Count
                    For intJ = 0 To davCdxP.Count - 1
                        Try
                            strPluX = davCdxP(intJ)("aPlu")
                        Catch ex As Exception
                            strPluX = ""
                        End Try
                        Try
                            decCanX = davCdxP(intJ)("aCan")
                        Catch ex As Exception
                            decCanX = 0
                        End Try
                        Try
                            decExtX = davCdxP(intJ)("aSub")
                        Catch ex As Exception
                            decExtX = 0
                        End Try
                        ' Lines with an empty aPlu are not logged.
                        If strPluX <> "" Then
                            Registrar_TransferenciaPlu()
                        End If
                    Next
                    ' One account record is written after all its line records.
                    Registrar_TransferenciaCta()
                End If
            Next

            Beep()

            Catch ex As Exception
                ' A failed statement stops the shift change here; the rows written before it stay.
                mMsg1Aut = "ERROR"
                mMsg1 = "No se transfirieron las cuentas de " & strEmp1 & ": " & ex.Message
                Exhibe_Msg()
            Finally
            cnnBDCtaF.Close()
            cnnBDCtaF.Dispose()
            cnnBDCdxP.Close()
            cnnBDCdxP.Dispose()
            End Try
            '-------------------------------

            '---------------------------------------
            Iniciar_Gte()
        End If
    End Sub
#End Region
#Region " Iniciar_Gte"
    ''' <summary>
    ''' Runs Verificar_Inactivar and Inicializar, then restores the starting buttons; btnDeMes is
    ''' hidden but not disabled, and btnCambTur_Click enables it again.
    ''' </summary>
    Private Sub Iniciar_Gte()
        Verificar_Inactivar()
        Inicializar()
        btnCambTur.Enabled = True
        '-------
        btnDeMes.Visible = False
        PicFle.Visible = False
        btnAmes.Visible = False

    End Sub
#End Region
#Region "Leer_CdxP-2015-08-01"
    ''' <summary>
    ''' Needs cnnBDCdxP already open, and Fill leaves it open. The DataSet is cleared first so lines
    ''' of the previous account do not pile up, and lines whose aPlu starts with "9" are left out.
    ''' </summary>
    Private Sub Leer_CdxP()
        Try
            ' If the query fails after this Clear, an existing davCdxP over tabCdxP sees no rows,
            ' so that account logs no lines.
            dasCdxP.Clear()
            strCdxP = "SELECT * FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr) & " " & _
                      "AND NOT SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            dapCdxP.SelectCommand() = New SqlCommand(strCdxP, cnnBDCdxP)
            dapCdxP.Fill(dasCdxP, "tabCdxP")
            davCdxP = New DataView
            davCdxP = dasCdxP.Tables("tabCdxP").DefaultView
        Catch ex As Exception
        Finally
            dapCdxP.Dispose()
        End Try
    End Sub
#End Region

#Region "Leer_StaAbi"
    ''' <summary>
    ''' Looks up account mCta2 with status "0" and reports it through bolExisteCta, strAbr2 and
    ''' strStaAct, which default to False, "" and "0". Only the first row is read.
    ''' </summary>
    Private Sub Leer_StaAbi()
        Try
            bolExisteCta = False
            strAbr2 = ""
            strStaAct = "0"
            cnnBDCtaD.ConnectionString = modstrcnnBDPdv
            cnnBDCtaD.Open()

            strCtaD = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta2) & " " & _
                      "AND PdvCta_StaAbi = " & PreparaStr("0")

            cmdCtaD = New SqlCommand(strCtaD, cnnBDCtaD)
            dapCtaD.SelectCommand() = New SqlCommand(strCtaD, cnnBDCtaD)

            darCtaD = cmdCtaD.ExecuteReader()

            If darCtaD.HasRows Then
                If darCtaD.Read Then
                    Try
                        ' Columns 7 and 18 are read by position, so this depends on the column
                        ' order of PdvCta.
                        strAbr2 = darCtaD.GetString(7).Trim()
                    Catch ex As Exception
                        strAbr2 = ""
                    End Try
                    Try
                        strStaAct = darCtaD.GetString(18).Trim()
                    Catch ex As Exception
                        strStaAct = "0"
                    End Try

                    bolExisteCta = True
                    ' Exit Sub inside the Try still runs the Finally, so the reader and connection
                    ' are closed.
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        Finally
            cmdCtaD.Dispose()
            dapCtaD.Dispose()
            ' The reader is closed before its connection; it is Nothing when the Open or query
            ' failed before ExecuteReader.
            If Not darCtaD Is Nothing Then darCtaD.Close()
            cnnBDCtaD.Close()
            cnnBDCtaD.Dispose()
        End Try
    End Sub
#End Region

End Class
