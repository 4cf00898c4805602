' Loads one data set picked by the alert kind, then walks employees whose aAut is 7 or 9 and
' emails an alert to each who has an email address and a non-zero permission slice. modRep is
' switched to 21 during the loop and restored afterwards. Verificar_Alerta starts Enviar_Alerta
' only when one flag in mVecPdv is set.
Imports PosPdv.Cfdi
Imports PosPdv.Accesos
Imports PosPdv.Mantenimiento

Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports DPFP.Verification

Imports System.IO.Ports
Imports System.Data.SqlClient

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region " Variables Locales "

#End Region

#Region " ENVIO ALERTA x Email "

    Private Sub Envio_DeAlerta()
        ' Values other than 1, 2 or 3 load nothing, but emails are still sent.
        Select Case intAlert
            Case 1
                Carga_Cancelaciones()
            Case 2
                Carga_CortesiasYdescuentos()
            Case 3
                Carga_Correcciones()
        End Select

        Cursor.Current = Cursors.WaitCursor
        strRepAnt = modRep
        modRep = 21

        strEmpX = "SELECT * FROM vwEmp " & " WHERE aAut = " & PreparaStr("7") & " OR aAut = " & PreparaStr("9") & " ORDER BY aCve"
        Exhibir_Emp()
        For intAl = 0 To davEmp.Count - 1
            Try
                dr1 = dasEmp.Tables("tabEmp").Rows(intAl)
                Try : strNumEmp = dr1!aCve : Catch ex As Exception : strNumEmp = "" : End Try
                Try
                    strVecEmp = dr1!aVec
                    ' Takes pieces of 39, 7, 4 and 4 characters, 54 in all, matching the all-zero
                    ' check below.
                    strVecRep = Mid(strVecEmp, 11, 39) & Mid(strVecEmp, 100, 7) & Mid(strVecEmp, 108, 4) & Mid(strVecEmp, 118, 4)
                Catch ex As Exception : strVecEmp = StrDup(200, "0") : strVecRep = StrDup(54, "0") : End Try
                Try : strEmail1 = dr1!aEmail.trim
                Catch ex As Exception : strEmail1 = "" : End Try
            Catch ex As Exception
            End Try
            If strEmail1 <> "" Then
                bolInter = False : modNombreEmpresa = mNomEmp
                ' Employees whose whole slice is zeros get no email.
                If strVecRep <> StrDup(54, "0") Then
                    Enviar_EmailAlerta()
                    mMsgEmi = mMsgEmi.Trim
                End If
            End If
        Next intAl

        modRep = strRepAnt
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Verificar_Alerta()
        ' Mid is 1-based, so this tests the 54th character.
        If Mid(mVecPdv, 54, 1) = "1" Then Enviar_Alerta()
    End Sub

#End Region

End Class
