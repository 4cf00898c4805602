' Closes a cube combo once its item count reaches the limit, on a partial form class that shares
' its state with the rest of the order screen. Verificar_intPluCub reads and writes form-level
' fields: counters, promo PLU codes, the X line fields and flags. It calls Leer_Plu and
' Registra_Grid to add promo lines to the order grid. It then resets the combo state and reloads
' the board through Cargar_NuevoTablero.
Imports DPFP
Imports DPFP.Capture

Imports System.Drawing
Imports DPFP.Processing

Imports System.Data.SqlClient
Imports System.Net.Mail

Imports System.IO.Ports


Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#Region "PLU"

#End Region


#Region "Cub"
#End Region

#End Region


    ''' <summary>
    ''' Does nothing until intPluCub reaches intMaxCub, so it can be called after each combo pick.
    ''' </summary>
    Private Sub Verificar_intPluCub()
        If intPluCub >= intMaxCub Then
            ' With bolCmbCubPro False, no promo lines are added and the code goes straight to the
            ' reset below.
            If bolCmbCubPro = True Then
                ' Any other current PLU exits without resetting, so the combo flags and counters
                ' keep their values for the next call.
                If strPluX = "88998" Then
                    If bolPro50 = False Then
                        ' Promo codes are chained: strPluPro2 is only checked when strPluPro is
                        ' set, strPluPro3 only when strPluPro2 is set, and so on, up to five extra
                        ' lines.
                        If strPluPro <> "" Then
                            'se agrega uno mas para incluir un plu adicional
                            'INGRDIENTE mas caro 
                            strPluX = strPluPro
                            ' Leer_Plu loads the X fields for strPluX; the lines after it
                            ' overwrite the quantity and price fields before the row is
                            ' registered.
                            Leer_Plu()
                            ' Three leading spaces indent the promo item under the combo, and
                            ' strPromo is appended to both name fields.
                            strNomLX = "   " & strNomLX & " " & strPromo
                            strNomCX = "   " & strNomCX & " " & strPromo
                            decCanX = 1
                            ' Unit and extended values are zero, so each promo line adds quantity
                            ' 1 at no amount.
                            decUniX = 0
                            decExtX = 0
                            strCanX = "1"
                            strUniX = ""
                            strExtX = ""


                            ' Registra_Grid must run before strPluX changes, because the next
                            ' block overwrites the same X fields.
                            Registra_Grid()
                            If strPluPro2 <> "" Then
                                strPluX = strPluPro2
                                Leer_Plu()
                                strNomLX = "   " & strNomLX & " " & strPromo
                                strNomCX = "   " & strNomCX & " " & strPromo
                                decCanX = 1
                                decUniX = 0
                                decExtX = 0
                                strCanX = "1"
                                strUniX = ""
                                strExtX = ""


                                Registra_Grid()

                                If strPluPro3 <> "" Then
                                    strPluX = strPluPro3
                                    Leer_Plu()
                                    strNomLX = "   " & strNomLX & " " & strPromo
                                    strNomCX = "   " & strNomCX & " " & strPromo
                                    decCanX = 1
                                    decUniX = 0
                                    decExtX = 0
                                    strCanX = "1"
                                    strUniX = ""
                                    strExtX = ""


                                    Registra_Grid()

                                    If strPluPro4 <> "" Then
                                        'INGRDIENTE mas caro 
                                        strPluX = strPluPro4
                                        Leer_Plu()
                                        strNomLX = "   " & strNomLX & " " & strPromo
                                        strNomCX = "   " & strNomCX & " " & strPromo
                                        decCanX = 1
                                        decUniX = 0
                                        decExtX = 0
                                        strCanX = "1"
                                        strUniX = ""
                                        strExtX = ""


                                        Registra_Grid()

                                        If strPluPro5 <> "" Then
                                            'INGRDIENTE mas caro 
                                            strPluX = strPluPro5
                                            Leer_Plu()
                                            strNomLX = "   " & strNomLX & " " & strPromo
                                            strNomCX = "   " & strNomCX & " " & strPromo
                                            decCanX = 1
                                            decUniX = 0
                                            decExtX = 0
                                            strCanX = "1"
                                            strUniX = ""
                                            strExtX = ""


                                            Registra_Grid()


                                        End If
                                    End If
                                End If
                            End If
                            ' Set only after at least the first promo line was added.
                            bolNvoReg = True
                        End If
                    End If
                Else
                    ' Leaves intPluCub at or above intMaxCub, so the next call takes this test
                    ' again.
                    Exit Sub
                End If
            End If

            ' Clears the count, the combo flags and the promo codes so a later combo starts from
            ' zero.
            intM = 0
            strCan = ""
            lblCan.Text = strCan
            bolCmbCub = False
            bolCmbCubPro = False
            intPluCub = 0
            intMaxCub = 0
            strPluPro = ""
            strPluPro2 = ""
            strPluPro3 = ""
            ' The current board key is saved in strUltTab before strCveTab is switched to
            ' strTabCmb.
            strUltTab = strCveTab
            strCveTab = strTabCmb
            ' While bolExhCta is True the key still changes, but the board is not reloaded.
            If bolExhCta = False Then
                Cargar_NuevoTablero()
            End If
            ' Signals to other code on the form that the combo has just been completed.
            bolCmbCubFin = True
        End If
    End Sub


End Class
