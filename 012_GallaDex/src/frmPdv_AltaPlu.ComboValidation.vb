Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_AltaMulPlu.GridEntryAndPermissions.vb.
    ''' <summary>
    ''' This checks txtNomL as a combo macro. On return, bolStaCmbMac = True means the text was
    ''' rejected and strMsg holds the reason. Empty text gives zero groups, so it passes with
    ''' bolStaCmbMac = False. The connection is closed and disposed on every exit path.
    ''' </summary>
    Private Sub Validar_ComboMacro()

        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        Try
            strVec = txtNomL.Text.Trim
        Catch ex As Exception
            ' If the text cannot be read, it is treated as empty, and the check then passes.
            strVec = ""
        End Try

        intLen = Len(strVec)
        intNumPlus = Fix(intLen / 4)
        bolStaCmbMac = False
        For intI = 1 To intNumPlus
            ' A separator must sit at every fourth character, so a complete three-digit key
            ' precedes each one. For "015;022;018", the length is 11 and Fix(11 / 4) = 2, so
            ' positions 4 and 8 are checked. The last key needs no trailing ";".
            If Mid$(strVec, 3 * intI + intI, 1) <> ";" Then
                strMsg = "Estructura inválida para combo macro (Ejemplo: 015;022;018)"
                bolStaCmbMac = True
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
                Exit Sub
            End If
        Next intI
        'Verifica las claves de tableros
        strVec = Replace(strVec, ";", "")
        intLen = Len(strVec)
        intNumPlus = Fix(intLen / 3)
        bolStaCmbMac = False
        For intI = 1 To intNumPlus
            ' Keys are read at positions 1, 4 and 7 after the separators are removed. For example,
            ' "015022018" has length 9, which gives Fix(9 / 3) = 3 keys: "015", "022" and "018".
            ' Extra characters that do not fill a whole key are ignored.
            strCveTab = Mid$(strVec, 3 * (intI - 1) + 1, 3)
            Leer_Tab()
            If bolExisteTab = False Then
                strMsg = "No existe el tablero " & strCveTab
                bolStaCmbMac = True
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
                Exit Sub
            End If
        Next intI
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub

    ''' <summary>Combo: each PLU given in txtCombo1-4 must exist; bolStaCmb tells a failure, marked on its box.</summary>
    Private Sub Validar_Combo()
        bolStaCmb = False
        For Each txt As TextBox In {txtCombo1, txtCombo2, txtCombo3, txtCombo4}
            If txt.Text.Trim = "" Then Continue For
            Dim cnnBD As New SqlClient.SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = @Cve", cnnBD)
                cmd.Parameters.AddWithValue("@Cve", txt.Text.Trim)
                If CInt(cmd.ExecuteScalar) = 0 Then
                    Beep() : ErrorProv.SetError(txt, "No existe el plu " & txt.Text.Trim) : txt.Focus()
                    bolStaCmb = True
                    Exit Sub
                End If
            Catch ex As Exception
                bolStaCmb = True
                Exit Sub
            Finally
                cnnBD.Close() : cnnBD.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Tired-pieces combo: txtNomL holds the groups frmPdv_AltaCmbMacCan builds, 8 characters each
    ''' (board ttt, pieces nn, maximum mm, separator); each board must exist. bolStaCmbMacCan and
    ''' strMsg tell a failure.
    ''' </summary>
    Private Sub Validar_CmbMacCan()
        bolStaCmbMacCan = False
        strVec = txtNomL.Text.Trim
        If Len(strVec) < 7 Then
            strMsg = "Estructura inválida para combo de cansadas"
            bolStaCmbMacCan = True
            Exit Sub
        End If
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        For intI = 1 To Fix((Len(strVec) + 1) / 8)
            strCveTab = Mid(strVec, 8 * (intI - 1) + 1, 3)
            Leer_Tab()
            If Not bolExisteTab Then
                strMsg = "No existe el tablero " & strCveTab
                bolStaCmbMacCan = True
                Exit For
            End If
        Next
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub

End Class
