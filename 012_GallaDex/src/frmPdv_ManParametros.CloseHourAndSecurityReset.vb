' Checks a closing time typed as hh:mm and resets the form's security fields to empty defaults; a
' check that fails beeps and flags the text box.
Imports System.Data.SqlClient
Imports dllActualizaBDPdv.dllFunciones
Imports dllActualizaBDPdv.dllVariables
Imports ControlTextBoxString.ControlTextBoxString
Partial Public Class frmPdv_ManParametros
  Inherits System.Windows.Forms.Form

#Region "Hora Cierre"
  Private Function Valida_HoraCie() As Boolean

    ' The text must be exactly five characters, with a colon as the third one.
    If Len(txtHorCie.Text) <> 5 Then
      Beep()
      ErrorProv.SetError(txtHorCie, "Hora inválida... " & " hh:mm" & txtForNot.Text)
      Return False
    End If

    If Mid(txtHorCie.Text, 3, 1) <> ":" Then
      Beep()
      ErrorProv.SetError(txtHorCie, "Hora inválida... " & " hh:mm" & txtForNot.Text)
      Return False
    End If

    ' These shared fields are filled before the range checks, so they keep the typed values even
    ' when a range check rejects them.
    strHorCie = txtHorCie.Text
    strHor = Mid(txtHorCie.Text, 1, 2)
    strMin = Mid(txtHorCie.Text, 4, 2)

    ' This is a text comparison: "24" sorts after "23" and is rejected, while "09" passes.
    If Mid(txtHorCie.Text, 1, 2) > "23" Then
      Beep()
      ErrorProv.SetError(txtHorCie, "Hora inválida... " & " hh:mm" & txtForNot.Text)
      Return False
    End If

    If Mid(txtHorCie.Text, 4, 2) > "59" Then
      Beep()
      ErrorProv.SetError(txtHorCie, "Hora inválida... " & " hh:mm" & txtForNot.Text)
      Return False
    End If

    Return True

  End Function
#End Region
#Region "Inicializar Variables de Seg"
  Private Sub Inicializar_VariablesSeg()
    decTcSeg = 0 : strTabPagSeg = "" : strForNotSeg = ""
    strForNotSeg = "" : strVecSupSeg = ""
    ' This resets the security string to 250 "0" characters.
    strVecSeg = StrDup(250, "0")
  End Sub
#End Region

End Class
