' Handles the cash button on a point-of-sale order form. Boton_Efectivo runs permission and state
' checks, and each failed check shows a message and exits. It then calls Proceso_Pagar in one of
' two ways: directly, or, when nothing has been paid yet, after clearing the account, and in that
' case it closes the form afterward. Proceso_Pagar totals the order, picks the PLU used for
' payment, reads it, sets flags from mVecPlu, and registers the payment.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.math


Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form


    Private Sub Boton_Efectivo()

        ' A failed connection check is ignored, so the payment flow carries on.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        Asignar_Imp2()
        ' A value above 1 in mNot blocks cash payment.
        If Val(mNot) > 1 Then
            mMsg1 = "No autorizado para notas separadas"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If


        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Exit Sub
        End If

        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If

        If Not Mid(mVecEmp, 5, 1) = "1" Then
            mMsg1 = "No está autorizado para cobrar"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Exit Sub
        End If
        intTipEs = 0
        mTipMsg = 1
        ' With no amount paid and no entries in davCdx, there is nothing to charge, so the cashier
        ' is sent back to the SKU field.
        If mdecImpPag = 0 And davCdx.Count = 0 Then
            mMsg1 = "Debe registrar plus"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If

        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' With no amount paid, the account is cleared and paid with mBolCancCta set. mVecEmp is
        ' saved first and restored afterward, and then the form closes.
        If mdecImpPag = 0 Then
            strVecEmpAnt = mVecEmp
            mBolCancCta = True
            Borrar_Cta()
            Proceso_Pagar()
            mBolCancCta = False
            mVecEmp = strVecEmpAnt
            mSalirOrd = 0
            Inactivar_Cuenta()
            Me.Close()
        Else
            Proceso_Pagar()
        End If

        Cursor.Current = Cursors.Default

        Me.ActiveControl = txtSku
        txtSku.Focus()
        Borrar_Archivos_Temp()

    End Sub

    Private Sub Proceso_Pagar()

        Proceso_Total()
        ' When mBolCancCta is set, every total is zeroed, so the payment is registered for zero.
        If mBolCancCta Then
            mdecSub = 0
            decTotCta = 0
            decTotDeb = 0
            decUniX = 0
            mdecTotCta = 0
            mdecTot = 0
        End If
        txtCve.Text = Format(decTotCta, "##0.00").ToString
        Proceso_Enter()
        bolTotal = False
        txtCve.Text = Format(decTotCta, "##0.00").ToString

        ' decPag takes the debit total as it stands after Proceso_Total and Proceso_Enter.
        decPag = decTotDeb
        ' When position 36 of mVecPos is on and mintBtnRes is 2, the 94199 PLU and its name are
        ' used. Otherwise mPluK is used, and when the flag is off it is set only if mWeb is 0.
        If Mid(mVecPos, 36, 1) = "1" Then
            If mintBtnRes = 2 Then
                strPluX = mPlu94199
                strNomLX = mNom94199
            Else
                strPluX = mPluK
                Asignar_Efectivo()
            End If
        Else
            If mWeb = 0 Then
                strPluX = mPluK
                Asignar_Efectivo()
            End If
        End If
        Leer_Plu()
        ' Asignar_Efectivo runs again after Leer_Plu unless mWeb is 1, 2 or 3.
        Select Case mWeb
            Case 1, 2, 3
            Case Else
                Asignar_Efectivo()
        End Select

        If Mid(mVecPlu, 3, 1) = "1" Then
            mbolDupCob = True
            ' mBolDupVel can be set only when position 3 of mVecPlu is also on.
            If Mid(mVecPlu, 8, 1) = "1" Then
                mBolDupVel = True
            End If
        End If
        ' When intSta97 is 1, the subtotal and totals are forced to the paid amount before the
        ' payment is registered.
        If intSta97 = 1 Then
            mdecSub = decPag
            mdecTot = decPag
            mdecTotCta = decPag
        End If
        mdecPro = 0
        Registrar_Pago()

    End Sub

End Class
