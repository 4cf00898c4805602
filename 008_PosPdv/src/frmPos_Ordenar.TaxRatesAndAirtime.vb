' Handles several order-screen tasks: tax-rate lookups, the airtime sale call, rejection messages
' for airtime PLUs, a yearly customer/PLU lookup, the modifier display filter, zero-quantity
' correction and employee authorization lookup. The routines return their results through shared
' form fields such as decPorcIeps, decPorcIva, davCdx, decCanX, decExtX, bolExistePlu and strAut,
' which callers read afterwards. Leer_MasPedido runs on cnnBDCdx4, which must already be open and
' stays open afterwards. Leer_Emp opens and closes its own connection. Some failures are written
' with Grabar_ErrLog and others are ignored silently.
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO
Imports ZXing
Imports ZXing.Common
Imports System.Drawing.Printing

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    '4 Conexion
    '8 Adapters
    '9 Commands
    '12 DataReaders
    '15 DataViews
    '18 Adapter Cdx4
    '22 Command Cdx4
    '24 DataReader Cdx4

    '38 Strings
    '39 Integer
    'Datos de alta (clase 4)

    Private Sub Leer_PorcIeps()
        ' Scans davIeps in order and takes the aPor of the first row whose aCve equals strTabIeps.
        ' If no row matches, the rate stays 0.
        decPorcIeps = 0
        For intF = 0 To davIeps.Count - 1
            If davIeps.Item(intF).Item("aCve") = strTabIeps Then
                decPorcIeps = davIeps.Item(intF).Item("aPor")
                Exit For
            End If
        Next
    End Sub

    Private Sub Leer_PorcIva()
        ' Same first-match search as Leer_PorcIeps, here over davIva with key strTabIva. The rate
        ' stays 0 when nothing matches.
        decPorcIva = 0
        For intF = 0 To davIva.Count - 1
            If davIva.Item(intF).Item("aCve") = strTabIva Then
                decPorcIva = davIva.Item(intF).Item("aPor")
                Exit For
            End If
        Next
    End Sub

    Private Sub Autorizar_TiempoAire()

        ' Copies the form's connection string, server, terminal, location, exchange rate and sale
        ' date into the library's shared configuration before the sale object is created and
        ' called.
        dll_m3rcurio.GlobalCfg.modStrCnnBDPdv = modstrcnnBDPdv
        dll_m3rcurio.GlobalCfg.modSvrSQL = modSvrSql
        dll_m3rcurio.GlobalCfg.mPos = mPos
        dll_m3rcurio.GlobalCfg.mLoc = mLoc
        dll_m3rcurio.GlobalCfg.mdecTc = mdecTc
        dll_m3rcurio.GlobalCfg.mdatFecVta = mdatFecVta


        Dim tiempoaire As dll_m3rcurio.tiempoAire_m3rcurio


        Dim respuesta As dll_m3rcurio.TAireRespuesta
        tiempoaire = New dll_m3rcurio.tiempoAire_m3rcurio

        Dim autorizacion As String
        Dim codigo As String
        Dim codconfirmacion As String
        Dim descripcion As String

        respuesta = tiempoaire.VentaTiempoAire(mTelTieAir, mPluTieAir, mPluPagTieAir, mEmp, mPtr, mCta, mPtr,
                                          decTotCta, mintTieAir)
        Dim result As Boolean
        result = respuesta.Resultado
        autorizacion = respuesta.Autorizacion
        Dim title As String
        title = respuesta.Titulo
        descripcion = respuesta.Descripcion
        codconfirmacion = respuesta.CodigoConfirmacion

        codigo = respuesta.Codigo

        Dim total As String
        total = respuesta.Total.ToString("C2")

        ' Only the success flag, the authorization (stored as the airtime reference) and the
        ' description are kept on the form for the caller.
        ResultadoTiempoAire = result
        mRefTieAir = autorizacion
        MensajeTiempoAire = descripcion
    End Sub

    Private Sub Msg_PluTieneTieAir()
        ' Shows the rejection, then clears strPluX and mPlu so the rejected PLU is not carried
        ' forward.
        mMsg1 = "Tiene registrado PLU tiempo aire"
        mMsg1Aut = "NO AUTORIZADO  -  La cuenta ya tiene PLU tiempo aire."
        mintMsgAut = 0
        Exhibir_Mensaje()
        strPluX = ""
        mPlu = ""
    End Sub

    Private Sub Msg_TienePlus()
        mMsg1 = "La cuenta ya tiene PLUS."
        mMsg1Aut = "NO AUTORIZADO  -  Es PLU de tiempo aire."
        mintMsgAut = 0
        Exhibir_Mensaje()
        strPluX = ""
        mPlu = ""
    End Sub

    Private Sub Exhibe_Conexion()
        Dim RutaConex As String = ""
        ' Builds the path from the drive of the current directory, e.g. "C:" gives
        ' "C:\SierraDocs\ExhCnx.txt". If that file exists, the connection string is shown.
        RutaConex = Mid(CurDir(), 1, 2) + "\SierraDocs\ExhCnx.txt"
        If File.Exists(RutaConex) Then
            MessageBox.Show(strConexion)
        End If
    End Sub

    Private Sub Leer_MasPedido()
        Try
            bolExistePlu = False
            ' Matches the customer, the PLU and the current year, with the year passed as text.
            strCdx4 = "SELECT * FROM PdvTel WHERE PdvTel_Cve = " & PreparaStr(mCli) &
                " AND PdvTel_Plu = " & PreparaStr(strPluX) &
                " AND PdvTel_Ano = " & PreparaStr(Today.Year.ToString)
            cmdCdx4 = New SqlCommand(strCdx4, cnnBDCdx4)
            dapCdx4.SelectCommand = New SqlCommand(strCdx4, cnnBDCdx4)
            darCdx4 = cmdCdx4.ExecuteReader()
            With darCdx4
                ' Only the first row is read. Column 2 becomes the quantity and column 3 the
                ' extended amount, and each falls back to 0 if it can't be read as a decimal.
                ' bolExistePlu is set only when a row exists.
                If darCdx4.HasRows AndAlso darCdx4.Read = True Then
                    Try
                        decCanX = darCdx4.GetDecimal(2)
                    Catch ex As Exception
                        decCanX = 0
                    End Try
                    Try
                        decExtX = darCdx4.GetDecimal(3)
                    Catch ex As Exception
                        decExtX = 0
                    End Try
                    bolExistePlu = True
                End If
            End With
        Catch ex As Exception
            strMsgLog = "Leer_MasPedido: " & ex.Message _
            & "  Pos:" & mPos & "  Cta:" & mCta _
            & "  Plu:" & strPluX
            Grabar_ErrLog()
        Finally
            ' Disposes the command and adapter and closes the reader. The cnnBDCdx4 connection is
            ' left open for its owner.
            cmdCdx4.Dispose()
            dapCdx4.Dispose()
            If Not darCdx4 Is Nothing Then darCdx4.Close()
        End Try
    End Sub

    '65 Verificar modificadores exhibir
    Private Sub Verificar_ExhibirModificadores()
        ' When the note number is above 1 and mBolStaNR is false, rows are also restricted to the
        ' current note mNumNota. If character 10 of mVecPos is "1", only voided rows are hidden.
        ' Otherwise, rows with aMod "1" or character 47 of aVec set to "1" are hidden too.
        If Val(mNot) > 1 Then
            If Not mBolStaNR Then
                If Mid(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & _
                        " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                End If
            Else
                If Mid(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & _
                        " AND NOT aVod = " & PreparaStr("V")
                End If
            End If
        Else
            If Mid(mVecPos, 10, 1) = "1" Then
                davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
            Else
                davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & _
                    " AND NOT aVod = " & PreparaStr("V")
            End If
        End If
        davCdx = davCdx
    End Sub

    Private Sub Verificar_Cant0()
        Try
            ' No correction is applied when character 51 or 47 of strVecPlu is "1", the PLU is
            ' 88994, the PLU starts with 887, or the item is a modifier.
            If Mid(strVecPlu, 51, 1) = "1" Or _
                    strPluX = "88994" Or _
                    Mid(strPluX, 1, 3) = "887" Or _
                    strModX = "1" Or Mid(strVecPlu, 47, 1) = "1" Then
            Else
                ' Example: decExtX 0 and decUniX 25 give extended 25 and quantity 1. With extended
                ' 30 and unit 15, the quantity is 2.
                If decExtX = 0 Then
                    decExtX = decUniX
                End If
                Try
                    ' A zero unit price raises a Decimal divide-by-zero error. The quantity then
                    ' becomes 0 and the next step turns it into 1.
                    decCanX = decExtX / decUniX
                Catch ex As Exception
                    decCanX = 0
                End Try
                If decCanX = 0 Then
                    decCanX = 1
                End If
                strCanX = decCanX.ToString
                strUniX = decUniX.ToString
                ' The extended text is recomputed as unit times quantity, so it stays consistent
                ' with the corrected quantity.
                strExtX = (decUniX * decCanX).ToString
                strMsgLog = "Registra_Grid2: Cantidad = 0. Cambia a " _
                & decCanX.ToString & "  Ext:" & Format(decExtX, "##0.00").ToString _
                & "  Pos:" & mPos & "  Cta:" & mCta _
                & "  Plu:" & strPluX & " " & strNomLX
                Grabar_ErrLog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Leer_Emp()
        Try
            ' strAut keeps "8" when no employee row is found or the query fails. It becomes empty
            ' when column 4 can't be read as a string.
            strAut = "8"
            bolExiste = False
            ' Opens its own connection, which the Finally block always closes and disposes.
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(strAbr)
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            darEmp = cmdEmp.ExecuteReader()
            With darEmp
                If darEmp.HasRows AndAlso darEmp.Read = True Then
                    Try
                        strAut = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strAut = ""
                    End Try
                    bolExiste = True
                End If
            End With
        Catch ex As Exception

        Finally
            If Not cmdEmp Is Nothing Then cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

End Class
