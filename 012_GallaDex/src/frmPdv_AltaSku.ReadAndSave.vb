' Loads one PdvSku row, keyed by the text in txtCve, into the form's text boxes and into matching
' *Seg variables, and later writes the edited values back as an UPDATE or an INSERT. Leer_Sku must
' run before Proceso_grabar, because it sets bolExisteSku, which picks UPDATE or INSERT, and
' strVecSku, the 100-character flag vector that saving edits in place. Saving first copies the
' boxes into the shared variables through Asignar_Campos. It then puts the IEPS code into vector
' positions 99-100, runs the statement and writes a security record. Proceso_grabar2 saves
' variables already set by its caller, keyed by strCveUpc, and writes no security record.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


#End Region

#Region "Leer Sku"

    ''' <summary>
    ''' Opens its own connection to the PuntoVenta database and closes and disposes it in Finally.
    ''' Columns are read by position 1 to 15, each in its own Try, so a null or wrongly typed column
    ''' only resets that one value and the rest still load.
    ''' </summary>
    Private Sub Leer_Sku()
        Try

            ' Cleared first, so a failed query or a missing key reads as "not found" and
            ' Proceso_grabar takes the INSERT branch.
            bolExisteSku = False

            Inicializar_VariablesSeg()
            txtNomL.Text = ""

            ' A key that is not found keeps 100 zeros, so the later Mid writes at positions 1-3
            ' and 99-100 have room.
            strVecSku = StrDup(100, "0")

            cnnBDSku.ConnectionString = modstrcnnBDPdv
            cnnBDSku.Open()

            strSku = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & PreparaStr(txtCve.Text)
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader()

            ' Only the first matching row is used.
            If darSku.HasRows Then
                If darSku.Read Then
                    Try
                        strNomLx = darSku.GetString(1).Trim
                    Catch ex As Exception
                        strNomLx = ""
                    End Try
                    txtNomL.Text = strNomLx
                    ' The *Seg copies keep the values as loaded, apart from the text boxes that
                    ' the user can edit.
                    strNomLSeg = strNomLx

                    Try
                        strNomCx = darSku.GetString(2).Trim
                    Catch ex As Exception
                        strNomCx = ""
                    End Try
                    txtNomC.Text = strNomCx
                    strNomCSeg = strNomCx

                    Try
                        decPre = darSku.GetDecimal(3)
                    Catch ex As Exception
                        decPre = 0
                    End Try
                    ' Two decimals are always shown, so 5 gives "5.00" and 1234.5 gives "1234.50".
                    txtPre.Text = Format(decPre, "##0.00").ToString
                    decpreSeg = decPre

                    Try
                        decCanEp1 = darSku.GetDecimal(4)
                    Catch ex As Exception
                        decCanEp1 = 0
                    End Try
                    txtCanEp1.Text = Format(decCanEp1, "##0").ToString
                    decCanEp1Seg = decCanEp1

                    Try
                        decCanEp2 = darSku.GetDecimal(5)
                    Catch ex As Exception
                        decCanEp2 = 0
                    End Try
                    txtCanEp2.Text = Format(decCanEp2, "##0").ToString
                    decCanEp2Seg = decCanEp2

                    Try
                        decCanEp3 = darSku.GetDecimal(6)
                    Catch ex As Exception
                        decCanEp3 = 0
                    End Try
                    txtCanEp3.Text = Format(decCanEp3, "##0").ToString
                    decCanEp3Seg = decCanEp3

                    Try
                        decPreEp1 = darSku.GetDecimal(7)
                    Catch ex As Exception
                        decPreEp1 = 0
                    End Try
                    txtPreEp1.Text = Format(decPreEp1, "##0.00").ToString
                    decPreEp1Seg = decPreEp1

                    Try
                        decPreEp2 = darSku.GetDecimal(8)
                    Catch ex As Exception
                        decPreEp2 = 0
                    End Try
                    txtPreEp2.Text = Format(decPreEp2, "##0.00").ToString
                    decPreEp2Seg = decPreEp2

                    Try
                        decPreEp3 = darSku.getdecimal(9)
                    Catch ex As Exception
                        decPreEp3 = 0
                    End Try
                    txtPreEp3.Text = Format(decPreEp3, "##0.00").ToString
                    decPreEp3Seg = decPreEp3

                    Try
                        strTabIva = darSku.GetString(10).Trim     'IVA
                    Catch ex As Exception
                        strTabIva = "0"
                    End Try
                    txtTabIva.Text = strTabIva
                    strTabIvaSeg = strTabIva

                    'Obtener descripcion IVA
                    Leer_Iva()

                    Try
                        ' The stored vector is trimmed. A value shorter than 99 characters makes
                        ' the Mid below return "" rather than throw, so txtIeps is left empty, not
                        ' "00".
                        strVecSku = darSku.GetString(11).Trim
                    Catch ex As Exception
                        strVecSku = StrDup(100, "0")
                    End Try
                    strVecSeg = strVecSku
                    ' Runs only after strVecSku holds this row's vector, so the checkboxes match
                    ' it.
                    Exhibir_VecSku()

                    Try
                        strIeps = Mid(strVecSku, 99, 2)
                    Catch ex As Exception
                        strIeps = "00"
                    End Try
                    txtIeps.Text = strIeps
                    strIepsSeg = strIeps

                    Try
                        ' GetInt32 throws if the column is not a 32-bit integer, and then the
                        ' stock falls back to 0.
                        intInv = darSku.GetInt32(12)
                    Catch ex As Exception
                        intInv = 0
                    End Try
                    txtInv.Text = Format(intInv, "##0").ToString
                    intInvSeg = intInv

                    Try
                        strCvePlu = darSku.GetString(13).Trim
                    Catch ex As Exception
                        strCvePlu = "81101"
                    End Try
                    ' Applied before display, so a stored PLU that is not five characters shows as
                    ' "81101".
                    Validar_Plu81101()
                    txtPlu.Text = strCvePlu
                    strPluSeg = strCvePlu

                    Try
                        ' Unlike the other text columns, this one is not trimmed.
                        strCveAlt = darSku.GetString(14)
                    Catch ex As Exception
                        strCveAlt = ""
                    End Try
                    txtCveAlt.Text = strCveAlt
                    strCveAltSeg = strCveAlt

                    Try
                        decPreT = darSku.GetDecimal(15)
                    Catch ex As Exception
                        decPreT = 0
                    End Try
                    txtPreT.Text = Format(decPreT, "##0.00").ToString
                    decPreTSeg = decPreT

                    ' Set only when a row was read; each column read catches its own error, so any
                    ' readable row counts as existing.
                    bolExisteSku = True

                End If
            End If

            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Return
        Finally
            ' Finally also runs on both Return statements, so the reader is closed and the
            ' connection released on every path.
            cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Close()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Any PLU that is not exactly five characters becomes "81101". "1234" and "" are replaced, and
    ''' "12345" is kept unchanged.
    ''' </summary>
    Private Sub Validar_Plu81101()
        If strCvePlu = "" Then
            strCvePlu = "81101"
        End If
        If Len(strCvePlu) <> 5 Then
            strCvePlu = "81101"
        End If
    End Sub

#End Region

#Region "Leer plu"

    ''' <summary>
    ''' Only sets bolExistePlu for strCvePlu. It uses its own connection, which is closed and
    ''' disposed in Finally, and any error leaves the flag False.
    ''' </summary>
    Private Sub Leer_Plu()
        Try

            bolExistePlu = False

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strCvePlu)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader()

            If darPlu.HasRows Then
                If darPlu.Read Then
                    bolExistePlu = True
                End If
            End If

            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Return
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

#End Region

#Region "Exhibir VecSku"

    ''' <summary>
    ''' Positions 1, 2 and 3 of the vector drive three checkboxes. Any character other than "0" or
    ''' "1" leaves that checkbox as it was.
    ''' </summary>
    Private Sub Exhibir_VecSku()
        Dim strExh As String
        strExh = Mid(strVecSku, 1, 1)
        If strExh = "0" Then
            chkSolPerAut.Checked = False
        ElseIf strExh = "1" Then
            chkSolPerAut.Checked = True
        End If
        strExh = Mid(strVecSku, 2, 1)
        If strExh = "0" Then
            chkSolPesBas.Checked = False
        ElseIf strExh = "1" Then
            chkSolPesBas.Checked = True
        End If
        strExh = Mid(strVecSku, 3, 1)
        If strExh = "0" Then
            chkSolIde.Checked = False
        ElseIf strExh = "1" Then
            chkSolIde.Checked = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Steps run in order: validate the description, copy the form into variables, set the IEPS
    ''' code in the vector, then UPDATE or INSERT. Actualizar_Rfc and Inicializar_Campos run after
    ''' the Try, so they run even when the statement fails.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then
            txtNomL.Focus()
            Exit Sub
        End If

        'Asignar campos
        Asignar_Campos()

        Try
            ' Left-pads to two digits, so "5" gives "05" and "" gives "00". Text longer than two
            ' characters gives StrDup a negative count, which throws, and the code falls back to
            ' "00".
            strIeps = StrDup(2 - Len(txtIeps.Text), "0") & txtIeps.Text
        Catch ex As Exception
            strIeps = "00"
        End Try
        ' The Mid statement overwrites characters 99-100 in place and keeps the vector length.
        ' strIeps is always two characters at this point.
        Mid(strVecSku, 99, 2) = strIeps

        Try

            ' This flag comes from Leer_Sku for the key in txtCve, so that key must not change
            ' between reading and saving.
            If bolExisteSku = True Then

                strModX = strMod

                ' Keyed by txtCve.Text and sets all 15 non-key columns, so the whole row is
                ' replaced with the form values.
                strSku = "UPDATE PdvSku SET " & "PdvSku_NomL = " & PreparaStr(strNomLx) _
                                         & " ,PdvSku_NomC = " & PreparaStr(strNomCx) _
                                         & " ,PdvSku_Pre = " & PreparaStr(decPre) _
                                         & " ,PdvSku_CanEp1 = " & PreparaStr(decCanEp1) _
                                         & " ,PdvSku_CanEp2 = " & PreparaStr(decCanEp2) _
                                         & " ,PdvSku_CanEp3 = " & PreparaStr(decCanEp3) _
                                         & " ,PdvSku_PreEp1 = " & PreparaStr(decPreEp1) _
                                         & " ,PdvSku_PreEp2 = " & PreparaStr(decPreEp2) _
                                         & " ,PdvSku_PreEp3 = " & PreparaStr(decPreEp3) _
                                         & " ,PdvSku_TabIva = " & PreparaStr(strTabIva) _
                                         & " ,PdvSku_Vec = " & PreparaStr(strVecSku) _
                                         & " ,PdvSku_Inv = " & PreparaStr(intInv) _
                                         & " ,PdvSku_Plu = " & PreparaStr(strCvePlu) _
                                         & " ,PdvSku_CveAlt = " & PreparaStr(strCveAlt) _
                                         & " ,PdvSku_PreT = " & PreparaStr(decPreT) _
                                         & " WHERE PdvSku_Cve = " & PreparaStr(txtCve.Text)
                dapSku.UpdateCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datos()

                ' A "M" security record is written only when Verificar_CambiosSeg leaves bolCamSeg
                ' True.
                Verificar_CambiosSeg()
                If bolCamSeg = True Then
                    Asignar_VecSeg()
                    strTipo = "M"
                    strActividad = "Modificación Upc / Sku:  " & strMsg
                    Registra_seguridad()
                End If
                Beep()

            Else

                ' The flag is set before the INSERT runs, so it is already True even if the insert
                ' fails.
                bolExisteSku = True

                strModX = "0"

                ' There are 16 positional values, in the same order that Leer_Sku reads them as
                ' ordinals 0 to 15, with the vector in twelfth place.
                strSku = "INSERT INTO PdvSku VALUES (" & PreparaStr(txtCve.Text) _
                                               & "," & PreparaStr(strNomLx) _
                                               & "," & PreparaStr(strNomCx) _
                                               & "," & PreparaStr(decPre) _
                                               & "," & PreparaStr(decCanEp1) _
                                               & "," & PreparaStr(decCanEp2) _
                                               & "," & PreparaStr(decCanEp3) _
                                               & "," & PreparaStr(decPreEp1) _
                                               & "," & PreparaStr(decPreEp2) _
                                               & "," & PreparaStr(decPreEp3) _
                                               & "," & PreparaStr(strTabIva) _
                                               & "," & PreparaStr(strVecSku) _
                                               & "," & PreparaStr(intInv) _
                                               & "," & PreparaStr(strCvePlu) _
                                               & "," & PreparaStr(strCveAlt) _
                                               & "," & PreparaStr(decPreT) & ")"
                dapSku.InsertCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datos()

                Asignar_VecSeg()
                ' When no message was built, the key and the long name are used, for example "7501
                ' LECHE".
                If strMsg = "" Then
                    strMsg = txtCve.Text & " " & txtNomL.Text
                End If
                strTipo = "A"
                strActividad = "Alta Upc / Sku:  " & strMsg
                Registra_seguridad()
                Beep()
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, _
            "Error", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()

        End Try

        Actualizar_Rfc()

        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Does no validation and does not call Asignar_Campos, so the caller must fill strCveUpc and
    ''' the value variables first. The UPDATE changes only four columns and keeps the rest, and the
    ''' INSERT stores 0 in the last column.
    ''' </summary>
    Private Sub Proceso_grabar2()
        Try

            If bolExisteSku = True Then

                strModX = strMod

                strSku = "UPDATE PdvSku SET " _
                          & "PdvSku_NomL = " & PreparaStr(strNomLx) _
                          & " ,PdvSku_NomC = " & PreparaStr(strNomCx) _
                          & " ,PdvSku_Pre = " & PreparaStr(decPre) _
                          & " ,PdvSku_CveAlt = " & PreparaStr(strCveAlt) _
                          & " WHERE PdvSku_Cve = " & PreparaStr(strCveUpc)
                dapSku.UpdateCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datos2()

            Else

                ' Like Proceso_grabar, the flag is set before the INSERT runs.
                bolExisteSku = True

                strModX = "0"

                strSku = "INSERT INTO PdvSku VALUES (" & PreparaStr(strCveUpc) _
                                               & "," & PreparaStr(strNomLx) _
                                               & "," & PreparaStr(strNomCx) _
                                               & "," & PreparaStr(decPre) _
                                               & "," & PreparaStr(decCanEp1) _
                                               & "," & PreparaStr(decCanEp2) _
                                               & "," & PreparaStr(decCanEp3) _
                                               & "," & PreparaStr(decPreEp1) _
                                               & "," & PreparaStr(decPreEp2) _
                                               & "," & PreparaStr(decPreEp3) _
                                               & "," & PreparaStr(strTabIva) _
                                               & "," & PreparaStr(strVecSku) _
                                               & "," & PreparaStr(intInv) _
                                               & "," & PreparaStr(strCvePlu) _
                                               & "," & PreparaStr(strCveAlt) _
                                               & "," & PreparaStr(0) & ")"
                dapSku.InsertCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datos2()

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, _
            "Error", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Copies every box into its shared variable and ends by writing the checkboxes into strVecSku.
    ''' Each numeric box converts implicitly, so text such as "" or "abc" throws and becomes 0.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try
            strNomLx = txtNomL.Text.Trim
        Catch ex As Exception
            strNomLx = ""
        End Try
        Try
            strNomCx = txtNomC.Text.Trim
        Catch ex As Exception
            strNomCx = ""
        End Try
        Try
            decPre = txtPre.Text
        Catch ex As Exception
            decPre = 0
        End Try

        Try
            decCanEp1 = txtCanEp1.Text
        Catch ex As Exception
            decCanEp1 = 0
        End Try

        Try
            decCanEp2 = txtCanEp2.Text
        Catch ex As Exception
            decCanEp2 = 0
        End Try

        Try
            decCanEp3 = txtCanEp3.Text
        Catch ex As Exception
            decCanEp3 = 0
        End Try


        Try
            decPreEp1 = txtPreEp1.Text
        Catch ex As Exception
            decPreEp1 = 0
        End Try

        Try
            decPreEp2 = txtPreEp2.Text
        Catch ex As Exception
            decPreEp2 = 0
        End Try

        Try
            decPreEp3 = txtPreEp3.Text
        Catch ex As Exception
            decPreEp3 = 0
        End Try

        Try
            strTabIva = txtTabIva.Text.Trim                     'IVA
        Catch ex As Exception
            strTabIva = "0"
        End Try

        ' This trimmed value is replaced in Proceso_grabar by the padded text of txtIeps.
        Try
            strIeps = txtIeps.Text.Trim
        Catch ex As Exception
            strIeps = "00"
        End Try

        Try
            intInv = txtInv.Text
        Catch ex As Exception
            intInv = 0
        End Try

        Try
            strCvePlu = txtPlu.Text.Trim
        Catch ex As Exception
            strCvePlu = "81101"
        End Try
        ' Forces a five-character PLU before the save statements use it.
        Validar_Plu81101()

        Try
            strCveAlt = txtCveAlt.Text.Trim
        Catch ex As Exception
            strCveAlt = ""
        End Try

        Try
            decPreT = txtPreT.Text
        Catch ex As Exception
            decPreT = 0
        End Try

        Actualizar_VecSku()

    End Sub

    ''' <summary>
    ''' Writes only positions 1-3 of the vector; every other position, including the IEPS pair at
    ''' 99-100, keeps its value. Exhibir_VecSku reads the same three positions.
    ''' </summary>
    Private Sub Actualizar_VecSku()
        Select Case chkSolPerAut.Checked    'Solicita Persona Autorizada
            Case False
                Mid(strVecSku, 1, 1) = "0"
            Case True
                Mid(strVecSku, 1, 1) = "1"
        End Select
        Select Case chkSolPesBas.Checked    'Solicita pesaje Base
            Case False
                Mid(strVecSku, 2, 1) = "0"
            Case True
                Mid(strVecSku, 2, 1) = "1"
        End Select
        Select Case chkSolIde.Checked
            Case False
                Mid(strVecSku, 3, 1) = "0"
            Case True
                Mid(strVecSku, 3, 1) = "1"
        End Select

    End Sub

End Class
