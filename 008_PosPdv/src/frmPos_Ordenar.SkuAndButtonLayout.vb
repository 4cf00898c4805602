' Adds a sold item to the open order on the point-of-sale screen and lays out its 50-button grid,
' with helpers for the customer display, the server link, account updates and tax lookups.
' Registrar_Sku gets a quantity or a weight, picks the tier price, adds the line to the grid,
' updates the total and refreshes the customer display. Weight comes from the scale through
' getWeight or from frmPos_AsignarImporte, and both leave it in mdecImp. Verifica_CnxSvr retries
' Verificar_AccesoPos until bolCnx is set. Routines share form fields rather than parameters, so
' fields such as intBtn, strPan and strVecSku must be set first.
Imports System.IO
Imports System.Drawing.Printing.PrinterSettings
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports System.Data
Imports System.DBNull
Imports dllBascula


Partial Public Class frmPos_Ordenar
    Inherits Form

    ''' <summary>
    ''' A "1" in the second character of strVecSku marks a weighed item. For a weighed item
    ''' Leer_Enrutamiento runs and the quantity is 1; otherwise the quantity comes from lblCan.
    ''' </summary>
    Private Sub Registrar_Sku()

        If Mid(strVecSku, 2, 1) = "1" Then
            Leer_Enrutamiento()
            decCanX = 1
        Else
            Try
                ' CInt rounds a decimal entry to even, so "2.5" gives 2; an empty or non-numeric
                ' label raises here and the quantity becomes 1.
                decCanX = CInt(lblCan.Text)
            Catch ex As Exception
                decCanX = 1
            End Try
        End If

        Try
            ' intCan is the whole-number quantity the tier tests below compare against; a
            ' conversion failure gives 0, which reaches no set tier.
            intCan = Convert.ToInt32(decCanX)
        Catch ex As Exception
            intCan = 0
        End Try

        If Mid(strVecSku, 2, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mTit = 1
            mdecImp = 0
            strPeso = ""
            ' With mBasMan 0 the scale is read first and, if its status is "00", the reading is
            ' loaded into mdecImp before the amount dialog opens; any other status leaves 0.
            ' mBasMan 1 goes straight to the dialog, and any other value leaves mdecImp at 0.
            Select Case mBasMan
                Case Is = 0
                    getWeight()
                    If Bascula.Status = "00" Then
                        strPeso = Bascula.Weight

                        Try
                            ' The scale's weight string is converted implicitly; text that is not
                            ' a number raises and gives 0.
                            mdecImp = strPeso
                        Catch ex As Exception
                            mdecImp = 0
                        End Try

                        Dim objFrm As New frmPos_AsignarImporte
                        objFrm.ShowDialog()
                        objFrm.Dispose()
                        Cursor.Current = Cursors.Default
                    Else

                        mdecImp = 0
                    End If
                Case Is = 1
                    Dim objFrm As New frmPos_AsignarImporte
                    objFrm.ShowDialog()
                    objFrm.Dispose()
                    Cursor.Current = Cursors.Default
            End Select

            ' A zero weight stops the sale with a refusal message before any line is added. The
            ' 99.999 limit keeps the weight within the six characters "#0.000" yields, which the
            ' padding below relies on, since StrDup raises on a negative count.
            If mdecImp = 0 Then
                mMsg1 = "Debe ingresar un importe"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            Else
                If mdecImp > 99.999 Then
                    mMsg1 = "Peso máximo permitido 99.999"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
            End If

        End If

        ' Tiers are tested from the highest threshold down, so the largest threshold reached wins.
        ' With Ep1=1, Ep2=10, Ep3=50, a quantity of 12 takes decPreEp2. A threshold of 0 is not set
        ' and never matches. If nothing matches, decPre keeps its previous value. Weighed items
        ' always test with quantity 1.
        If decCanEp1 = 0 And decCanEp2 = 0 And decCanEp3 = 0 Then
        Else
            If decCanEp3 > 0 And intCan >= decCanEp3 Then
                decPre = decPreEp3
            ElseIf decCanEp2 > 0 And intCan >= decCanEp2 Then
                decPre = decPreEp2
            ElseIf decCanEp1 > 0 And intCan >= decCanEp1 Then
                decPre = decPreEp1
            End If
        End If

        ' decUniX is the unit price after the tier choice, or the previous decPre when no tier
        ' applied.
        decUniX = decPre

        ' For weighed items the extension is weight times unit price, so 1.250 at 80.00 gives
        ' 100.00. decCanX is cleared so no quantity is stored, and the weight, padded to six
        ' characters (" 1.250"), is put in front of both item names.
        If Mid(strVecSku, 2, 1) = "1" Then
            decExtX = mdecImp * decUniX
            decCanX = 0

            Try
                strPeso = Format(mdecImp, "#0.000").ToString.Trim
            Catch ex As Exception
                strPeso = ""
            End Try

            strPeso = StrDup((6 - Len(strPeso)), " ") & strPeso
            strNomLX = strPeso & " " & strNomLX
            strNomCX = strPeso & " " & strNomCX
        ElseIf Mid(strCveSkuOri, 1, 1) = "2" Then
            Try
                mdecImp = strPeso
            Catch ex As Exception
                mdecImp = 0
            End Try

            decExtX = mdecImp * decUniX
            decCanX = 0

            Try
                strPeso = Format(mdecImp, "#0.000").ToString.Trim
            Catch ex As Exception
                strPeso = ""
            End Try

            strPeso = StrDup((6 - Len(strPeso)), " ") & strPeso
            strNomLX = strPeso & " " & strNomLX
            strNomCX = strPeso & " " & strNomCX
        Else
            ' Counted items extend quantity by unit price, for example 3 × 12.50 = 37.50.
            decExtX = decCanX * decUniX
        End If

        Asignar_ValoresString()
        strPosX = mPos
        strMeoX = mEmp
        strLocX = mLoc
        strNotX = mNota
        strVodX = "."
        strMotCancX = "."
        strStaEnvX = ""
        strReoX = "1"
        intPtrX = 0                                                 'MUESTRA CDX UNICAMENTE
        Asignar_Grid()
        strImpAntX = strImpX
        Calcular_TotalNota()
        ' Clearing the quantity label makes the next item default to 1 through the CInt failure
        ' path above.
        strCan = ""
        lblCan.Text = strCan
        bolNvoCdx = True                                            'NVA LINEA
        Exhibir_PanPre()
        Inicializar_SelPlu()
    End Sub
    ''' <summary>
    ''' Builds two 20-character lines for the customer pole display from the last line's name and
    ''' extended amount plus the note total. mPanPre 0 means no customer display, so nothing is
    ''' built.
    ''' </summary>
    Private Sub Exhibir_PanPre()
        Dim intPos As Integer

        If mPanPre > 0 Then

        Else        'PANTALLA LINEA
            Exit Sub
        End If

        strNomTp = strNomCX
        strPreTp = strExtX

        ' Trim on a Nothing value raises; the empty Catch leaves the value as is, and Len of
        ' Nothing is 0, so the name becomes 12 spaces.
        Try
            strNomTp = strNomTp.Trim
        Catch ex As Exception

        End Try

        Try
            strPreTp = strPreTp.Trim
        Catch ex As Exception

        End Try

        intPos = Len(strNomTp)

        ' The name is cut or right-padded to exactly 12 characters, for example "COCA" plus 8
        ' spaces, so the price column starts at position 14.
        If intPos > 12 Then
            strNomTp = Mid(strNomTp, 1, 12)
        Else
            strNomTp = strNomTp & StrDup((12 - Len(strNomTp)), " ")
        End If

        ' The price is right-aligned in 7 characters and the total in 9 after the 11-character
        ' "TOTAL Debe ", so each line is 20 characters. Math.Max avoids a negative StrDup count
        ' when a value is longer, which only makes the line longer.
        strLinea1 = strNomTp & " " & StrDup(Math.Max(7 - Len(strPreTp), 0), " ") & strPreTp        'PANTALLA CLIENTE
        strLinea2 = "TOTAL Debe " & StrDup(Math.Max(9 - Len(lblTot.Text), 0), " ") & lblTot.Text   'PANTALLA CLIENTE

        ' The lines are always stored in strLinea1 and strLinea2; mBolPanPre only decides whether
        ' they are sent to the device.
        If mBolPanPre Then
            ExhibirPanPre(strLinea1, strLinea2)
        End If

    End Sub
    ''' <summary>
    ''' Sends the encrypted terminal id to the server and stores the decrypted reply in returndata.
    ''' bolCnx is set True up front and cleared only in the Catch, so any failure while resolving,
    ''' connecting, writing or reading reports no connection.
    ''' </summary>
    Public Sub Verificar_AccesoPos(ByVal strSend As String)
        Dim OurClient As TcpClient = Nothing
        Dim NetStrm As NetworkStream
        Dim Datasend() As Byte
        Dim Recv() As Byte
        Dim strIpPos As String

        Try
            bolCnx = True                                               'OK
            OurClient = New TcpClient
            strIpPos = Obtener_PosIp(mServerPos)
            OurClient.Connect(strIpPos, intPuerto)
            NetStrm = OurClient.GetStream
            If NetStrm.CanWrite And NetStrm.CanRead Then
                strSend = FuncCls.EncryptPassword(strSend)
                Datasend = Encoding.ASCII.GetBytes(strSend)         'SEND
                NetStrm.Write(Datasend, 0, Datasend.Length)
                ' One Read takes whatever has arrived, up to the receive buffer size; the unused
                ' zero bytes at the end are trimmed as NUL characters before decryption.
                ReDim Recv(CInt(OurClient.ReceiveBufferSize))       'RECV
                NetStrm.Read(Recv, 0, CInt(OurClient.ReceiveBufferSize))
                returndata = Encoding.ASCII.GetString(Recv).Trim(New Char() {Convert.ToChar(0)})
                returndata = FuncCls.DecryptPassword(returndata)
            End If
            If Not NetStrm.CanRead Then
                MsgBox("No puede escribir el stream")
                OurClient.Close()
            ElseIf Not NetStrm.CanWrite Then
                MsgBox("No puede leer el stream")
                OurClient.Close()
            End If
            OurClient.Close()
        Catch ex As Exception
            bolCnx = False                                              'ERROR
            If OurClient IsNot Nothing Then
                OurClient.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first IPv4 address DNS gives for the server name. A lookup failure, or a host
    ''' with only IPv6 addresses, returns "" because every exception is caught here.
    ''' </summary>
    Public Function Obtener_PosIp(ByVal server As String) As String
        Dim ReturnIp As String = ""
        Try
            Dim result As IPHostEntry = Dns.GetHostEntry(server)
            Dim ip As IPAddress
            For Each ip In result.AddressList
                If (ip.AddressFamily = AddressFamily.InterNetwork) Then
                    Dim ipaddress As String = ip.ToString
                    ReturnIp = ipaddress
                    Exit For
                End If
            Next
            ' The throw only jumps to the local Catch, so callers see an empty string rather than
            ' an exception.
            If ReturnIp = "" Then
                Throw New Exception("No localizó el IP de la POS!")
            End If
        Catch ex As Exception
        End Try
        Obtener_PosIp = ReturnIp
    End Function
    ''' <summary>
    ''' A "1" at character 83 of mVecPos skips the server check entirely. Otherwise the loop retries
    ''' until bolCnx is True, showing frmPos_MsgNoCnx after each failure. mRei starts at 1 so the
    ''' loop runs at least once.
    ''' </summary>
    Private Sub Verifica_CnxSvr()
        mRei = 1
        If Mid(mVecPos, 83, 1) = "1" Then      'POS
            Exit Sub
        End If

        Try
            Do While mRei <> 0
                Verificar_AccesoPos(mPos)              'CONEXION AL SERVIDOR

                If bolCnx Then                         'VERIFICA LA CONEXION
                Else
                    Dim objFrm As New frmPos_MsgNoCnx
                    objFrm.ShowDialog()
                    objFrm.Dispose()
                    ' When the dialog sets mRei to 0, the account and the employee are set
                    ' inactive before Me.Close and End, because End stops the process at once.
                    If mRei = 0 Then                '0 FUERZO APAGADO
                        Inactivar_Cuenta()
                        Inactivar_Emp()
                        Me.Close()
                        End
                    End If
                End If

                If bolCnx Then                         'FIN CONEXION SERVIDOR
                    Exit Do
                End If
            Loop
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Inactivar_Cuenta()
        Dim bolX As Boolean = True
        Asignar_decTot()

        ' When an existing note is being edited (mNot above 1), the original account key strPtrOri
        ' is used for the update.
        If Val(mNot) > 1 Then                                           'EDITA
            mPtr = strPtrOri
        End If

        ' Status 2 forces a negative total: 150 and -150 both become -150.
        If intSta97 = 2 Then
            decTot = -1 * Math.Abs(decTot)
        End If
        Recalcular_decTot()
        ' The two cases cover both Boolean values. Without charging, the subtotal and IVA are
        ' written along with status 0; when closing consumption, only the status changes.
        Select Case bolCob
            Case Is = False                                             'NO COBRA
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_Sub = " & PreparaStr(decTot) & " ,PdvCta_Iva = " & PreparaStr(decIva) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
            Case Is = bolX                                              'CERRAR CONSUMOS
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        End Select

        Actualizar_Cuenta()                                             'CUENTAS
    End Sub
    ''' <summary>
    ''' Inactivar_Cuenta2 and Inactivar_Cuenta3 differ only in the message shown before they reset
    ''' mSalirOrd and set the account status to 0.
    ''' </summary>
    Private Sub Inactivar_Cuenta2()
        Exhibir_CtaCobrada()
        mSalirOrd = 0
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub
    Private Sub Inactivar_Cuenta3()
        Exhibir_ErrorComun()
        mSalirOrd = 0
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub
    ''' <summary>
    ''' Sets the status of employee mEmp to 0 through the accounts connection, using the same
    ''' Actualiza_datos path as the account updates.
    ''' </summary>
    Private Sub Inactivar_Emp()
        strCta = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0") & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)          'BASE CUENTAS
        strDatos = strCta                                               'LLENADO DE PANTALLA
        Actualiza_datos()
    End Sub
    Private Sub Grabar_Cta()
        ' An account type outside 1–9 is stored as 1, so 0 or 12 becomes 1.
        If mTip < 1 Or mTip > 9 Then
            mTip = 1
        End If
        ' The INSERT has no column list, so the order and count of these values must match the
        ' PdvCta table's column order exactly.
        strCta = "INSERT INTO PdvCta VALUES (" & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mCta) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mAbr) & "," & PreparaStr(strAut) & "," & PreparaStr(mCli) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(strLoc) & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr(0) & "," & PreparaStr(mNomCta) & "," & PreparaStr(0) & "," & PreparaStr(mTel) & "," & PreparaStr("0") & "," & PreparaStr(1) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(intDiaX) & "," & PreparaStr(mTip) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(mNumNota) & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub
    Private Sub Enviar_ComandaImp()
        ' A "1" at character 65 of mVecEmp means no kitchen order printer: the account is deleted
        ' and the form closes. Otherwise an order with no lines in davCdx is deleted, and one with
        ' lines is saved, sent and then closed with its intStaEs status.
        If Mid(mVecEmp, 65, 1) = "1" Then                                         'NO UTILIZA COMANDERO
            Borrar_Cta()
            mSalirOrd = 0
            Me.Close()
        Else
            Cursor.Current = Cursors.WaitCursor
            If davCdx.Count = 0 Then                                            'NO HAY HALLAZGOS
                Borrar_Cta()
            Else
                strCdxStaAbi = "0"
                Grabar_Cdx()
                Enviar_Comanda()
                Asignar_strStaEs()
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
            End If

            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' strPan "1" processes positions 1–50 and "2" positions 51–100 of the layout strings, both on
    ''' the same 50 buttons; any other value does nothing.
    ''' </summary>
    Private Sub Cuadros_Inicial()
        Select Case strPan
            Case "1"
                intBtn = 1
                Do
                    Exhibe_Cuadro()
                    intBtn = intBtn + 1
                Loop Until intBtn > 50
            Case "2"
                intBtn = 51
                Do
                    Exhibe_Cuadro()
                    intBtn = intBtn + 1
                Loop Until intBtn > 100
        End Select
    End Sub
    ''' <summary>
    ''' Only positions whose strVecExh character is "0" are resized.
    ''' </summary>
    Private Sub Exhibe_TodosCuadros()
        Select Case strPan
            Case "1"
                intBtn = 1
                Do
                    If Mid(strVecExh, intBtn, 1) = "0" Then
                        Exhibe_Cuadro()
                    End If
                    intBtn = intBtn + 1
                Loop Until intBtn > 50
            Case "2"
                intBtn = 51
                Do
                    If Mid(strVecExh, intBtn, 1) = "0" Then
                        Exhibe_Cuadro()
                    End If
                    intBtn = intBtn + 1
                Loop Until intBtn > 100
        End Select
    End Sub
    ''' <summary>
    ''' Position intBtn maps onto button 1–50 (63 becomes 13), and the size code is read at the
    ''' unmapped position. The exclusion lists show buttons numbered down columns of ten: +1 is
    ''' below and +10 is to the right. Code 1 doubles the width, code 2 doubles the height and code
    ''' 3 does both, hiding the covered neighbours, for example button 7 covering 8, 17 and 18.
    ''' Codes 4–9 leave the button unchanged, and a non-digit reads as 0.
    ''' </summary>
    Private Sub Exhibe_Cuadro()
        Dim intTip As Double

        If intBtn > 50 Then
            intBtnX = intBtn - 50
        Else
            intBtnX = intBtn
        End If

        intTip = Val(Mid(strVecTip, intBtn, 1))

        If intTip = 0 Then      '1 CUADRO

            intB(intBtnX).Width = 120
            intB(intBtnX).Height = 60
            intB(intBtnX).BringToFront()
        ElseIf intTip = 1 Then  '2 CUADROS

            Select Case intBtnX
                Case 41, 42, 43, 44, 45, 46, 47, 48, 49, 50
                Case Else
                    ' Buttons 41–50 form the last column, so they cannot widen into a column to
                    ' their right.
                    If intBtnX + 10 <= 50 Then
                        intB(intBtnX).Width = 240
                        intB(intBtnX).Height = 60
                        intB(intBtnX).BringToFront()
                        intB(intBtnX + 10).SendToBack()
                    End If
            End Select


        ElseIf intTip = 2 Then  '2 CUADROS

            Select Case intBtnX
                Case 10, 20, 30, 40
                Case 50
                Case Else
                    If intBtnX + 1 <= 50 Then
                        intB(intBtnX).Width = 120
                        intB(intBtnX).Height = 120
                        intB(intBtnX).BringToFront()
                        intB(intBtnX + 1).SendToBack()
                    End If
            End Select
        ElseIf intTip = 3 Then  '4 CUADROS

            Select Case intBtnX
                Case 10, 20, 30, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50
                Case Else
                    If intBtnX + 11 <= 50 Then
                        intB(intBtnX).Width = 240
                        intB(intBtnX).Height = 120
                        intB(intBtnX).BringToFront()
                        intB(intBtnX + 10).SendToBack()
                        intB(intBtnX + 1).SendToBack()
                        intB(intBtnX + 11).SendToBack()
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Resets all 50 buttons to the single 120×60 size, on top, with no background image, before a
    ''' layout is applied.
    ''' </summary>
    Private Sub Inicializa_TodosCuadros()
        intBtn = 1
        Do
            intB(intBtn).Width = 120
            intB(intBtn).Height = 60
            intB(intBtn).BringToFront()

            Try
                intB(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
                intB(intBtn).BackgroundImage = Nothing
            End Try

            intBtn = intBtn + 1
        Loop Until intBtn > 50
    End Sub
    ''' <summary>
    ''' Takes the rate of the first davIva row whose key equals strTabIva; with no match the rate
    ''' stays 0. Leer_TablaIeps does the same for IEPS.
    ''' </summary>
    Private Sub Leer_TablaIva()
        decPor = 0
        For intK = 0 To davIva.Count - 1
            strTabX = davIva(intK)("aCve")
            If strTabX = strTabIva Then
                decPor = davIva(intK)("aPor")
                Exit For
            End If
        Next
    End Sub
    Private Sub Leer_TablaIeps()
        decPorIeps = 0
        For intK = 0 To davIeps.Count - 1
            strTabIepsX = davIeps(intK)("aCve")
            If strTabIepsX = strTabIeps Then
                decPorIeps = davIeps(intK)("aPor")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks the Bascula library to read the scale on the configured port ("COM" &amp; 3 gives
    ''' "COM3") in mode mModBascula. Callers read Status, Weight and Msg from Bascula afterwards,
    ''' where "00" means a good reading.
    ''' </summary>
    Private Sub getWeight()

        Dim comPort As String
        Dim Modo As String
        Dim status As String
        Dim wgt As String
        Dim unit As String
        Dim msg As String

        comPort = "COM" & mComBascula.ToString
        Modo = mModBascula.ToString

        Bascula.getWeightCOMPort(comPort, Modo)

        If Bascula.Status = "00" Then
            status = Bascula.Status
            wgt = Bascula.Weight
            unit = Bascula.Unit
            msg = Bascula.Msg
        Else
            status = Bascula.Status
            msg = Bascula.Msg
        End If

    End Sub

End Class
