' Appends a zero-amount row to the order grid and checks that a payment amount was entered.
' Asignar_GridMemo fills the new row from form-level fields, which must be set before the call,
' then copies davCdx into mdavCdx. Validar_Pago shows a message and reopens the keypad when decPag
' is zero.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Utilerias"
    Private Sub Asignar_GridMemo()
        Try
            Dim drwNew As DataRowView
            ' AddNew appends the row to the DataView, and EndEdit commits it.
            drwNew = davCdx.AddNew
            drwNew.BeginEdit()
            drwNew.Item("aPtr") = intPtrX
            drwNew.Item("aPlu") = "88992"
            drwNew.Item("aNomL") = strNomLX
            drwNew.Item("aCan") = 0
            drwNew.Item("aUni") = 0
            drwNew.Item("aExt") = 0
            drwNew.Item("aPos") = strPosX
            drwNew.Item("aAbr") = strMeaX
            drwNew.Item("aMeo") = strMeoX
            drwNew.Item("aLoc") = strLocX
            drwNew.Item("aNot") = strNotX
            drwNew.Item("aVod") = "."
            drwNew.Item("aHor") = strHorX
            drwNew.Item("aStaEnv") = ""
            drwNew.Item("aNomC") = ""
            drwNew.Item("aGteCanc") = "."
            drwNew.Item("aHorCanc") = "."
            drwNew.Item("aMod") = "0"
            drwNew.Item("aImp") = strImpX
            drwNew.Item("aCan2") = ""
            drwNew.Item("aUni2") = ""
            drwNew.Item("aExt2") = ""
            drwNew.Item("aMotCanc") = "."
            drwNew.Item("aReo") = strReoX
            drwNew.Item("aTabPre") = 1
            drwNew.EndEdit()
        Catch ex1 As Exception

        End Try
        ' Runs even when building the row threw, because the Catch swallows the exception.
        mdavCdx = davCdx
    End Sub
    Private Sub Validar_Pago()
        ' Only exactly zero is rejected, so negative amounts pass.
        If decPag = 0 Then
            mMsg1 = "Debe ingresar un importe"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()

            fraTeclado.Visible() = True
            fraTeclado.BringToFront()
            ' Clears both the textbox and strCve so the next entry starts empty.
            txtCve.Text = ""
            strCve = ""
            txtCve.Focus()
        End If
    End Sub
#End Region
End Class
