' Keeps the point-of-sale SKU table PdvSku and the operations supply table OpeIns in step, in both
' directions, using form-level fields shared by every method here. Alta_Insumo copies the SKU row
' davSku(intI) into OpeIns: it either inserts a new supply under the first free six-digit key,
' plus 100 OpeIfi rows and the Grabar_Cif calls, or updates the existing supply. Alta_Sku copies
' the supply row davIns(intI) into PdvSku. Both branch on bolExisteSku, which the Leer_Sku*
' lookups set for the current strCveSku, so a lookup has to run before each Alta call. Statements
' are built by concatenating PreparaStr values and are passed to Actualiza_datosOpe or
' Actualiza_datosPdv through strDatos and the adapter commands.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    Private Sub Alta_Insumo()
        ' bolResp is always True and serves only as the Case value that selects the
        ' existing-record branch below.
        Dim bolResp As Boolean = True
        'Actualizar los datos del Insumo de Operación, con base en los de PuntoVenta
        strFechaG = Format(Now, "yyyyMMdd").ToString

        '--- asignar los valores de venta
        Try
            ' Each read falls back to a default when the column is missing, the value is null
            ' (Trim on DBNull throws) or the row cannot be read.
            strNomLx = davSku(intI).Item("aNomL").Trim
        Catch ex As Exception
            strNomLx = ""
        End Try
        ' OpeIns descriptions are capped at 80 characters, so a 95-character name keeps characters
        ' 1 to 80.
        If Len(strNomLx) > 80 Then strNomLx = Mid(strNomLx, 1, 80)
        Try
            strTabIva = davSku(intI).Item("aTabIva").Trim
        Catch ex As Exception
            strTabIva = "0"
        End Try
        Try
            ' If the price cannot be read, 0 is written as OpeIns_Pve on both insert and update.
            decPre1 = davSku(intI).Item("aPre")
        Catch ex As Exception
            decPre1 = 0
        End Try
        Try
            strCveAlt = davSku(intI).Item("aCveAlt").Trim
        Catch ex As Exception
            strCveAlt = ""
        End Try
        Try
            strVecSku = davSku(intI).Item("aVec").Trim
        Catch ex As Exception
            ' The "00" fallback is shorter than 99 characters, so the IEPS extraction below also
            ' ends up as "00".
            strVecSku = "00"
        End Try

        Try
            ' Characters 99-100 of the 100-character vector hold the IEPS code. If the vector is
            ' shorter than 99 characters, Mid returns an empty string instead of throwing, so
            ' an empty result falls back to "00".
            strIeps = Mid(strVecSku, 99, 2)
            If strIeps = "" Then strIeps = "00"
        Catch ex As Exception
            strIeps = "00"
        End Try
        ' Asignar_Numero only runs for a new supply and sets strClave and bolEspacioDisp. For an
        ' existing supply, strClave is the key that Leer_SkuOpe read.
        If Not bolExisteSku Then Call Asignar_Numero()

        Select Case bolExisteSku
            Case False      ' No existe Insumo con el SKU, dar de alta Insumo: INSERT
                ' If no free key was found, or the key search failed, nothing is inserted and no
                ' message is shown here.
                If bolEspacioDisp Then
                    ' VALUES has no column list, so this order must match the OpeIns columns
                    ' exactly, and adding or moving one value shifts every later column. A new
                    ' supply gets unit "PZA", type "3", today's date, zeroed 100-character
                    ' vectors, the IEPS code, the sale price and the rate mdecTc.
                    strIns = "INSERT INTO OpeIns VALUES (" _
                    & PreparaStr(strClave) _
                    & "," & PreparaStr(strNomLx) _
                    & "," & PreparaStr("PZA") _
                    & "," & PreparaStr("PZA") _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(1) _
                    & "," & PreparaStr(strFechaG) _
                    & "," & PreparaStr("3") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr2(strCveAlt) _
                    & "," & PreparaStr(strCveSku) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(StrDup(100, "0")) _
                    & "," & PreparaStr(strTabIva) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(decPre1) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(mdecTc) _
                    & "," & PreparaStr(1) _
                    & "," & PreparaStr("PZA") _
                    & "," & PreparaStr(StrDup(100, "0")) _
                    & "," & PreparaStr(StrDup(100, "0")) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(strIeps) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & ")"
                    ' The statement is placed in the adapter's InsertCommand and in strDatos
                    ' before Actualiza_datosOpe is called.
                    dapIns.InsertCommand = New SqlCommand(strIns, cnnBDIns)
                    strDatos = strIns
                    Call Actualiza_datosOpe()
                    '== Insertar registros de Inventarios y Precios: OpeIfi y OpeCif
                    For intJ = 1 To 100
                        ' strJ is intJ padded to three digits: 1 gives "001", 42 gives "042", and
                        ' 100 gives "100" because StrDup(0, "0") adds nothing. Grabar_Ifi and
                        ' Grabar_Cif read strJ and strClave from fields.
                        strJ = StrDup(3 - Len(intJ.ToString), "0") & intJ.ToString
                        Call Grabar_Ifi()
                        Call Grabar_Cif()
                    Next
                End If

            ' Because bolResp is True, this is the branch for a supply that already exists.
            Case bolResp    ' Existe Insumo con el SKU, actualizar Insumo: UPDATE
                ' Only these nine columns are refreshed from the SKU, and the row is matched by
                ' OpeIns_Cve (strClave), not by the UPC that Leer_SkuOpe used to find it. All
                ' other columns are left as they are.
                strIns = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(strNomLx) _
                         & " ,OpeIns_Fec = " & PreparaStr(strFechaG) _
                         & " ,OpeIns_Tip = " & PreparaStr("3") _
                         & " ,OpeIns_Prv = " & PreparaStr(strCveAlt) _
                         & " ,OpeIns_Upc = " & PreparaStr(strCveSku) _
                         & " ,OpeIns_Iva = " & PreparaStr(strTabIva) _
                         & " ,OpeIns_Iesp = " & PreparaStr(strIeps) _
                         & " ,OpeIns_Pve = " & PreparaStr(decPre1) _
                         & " ,OpeIns_Tca = " & PreparaStr(mdecTc) _
                         & " WHERE OpeIns_Cve = " & PreparaStr(strClave)
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDIns)
                strDatos = strIns
                Call Actualiza_datosOpe()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the supply row davIns(intI) into PdvSku, reading the 100-character vector strVecSku
    ''' as it stands; Leer_SkuPdv2 is the method here that loads it, defaulting it to 100 zeros.
    ''' </summary>
    Private Sub Alta_Sku()
        Dim bolResp As Boolean = True
        'Actualizar los datos del SKU de PuntoVenta, con base en los de Operación
        '--- asignar los valores de venta
        Try
            strNomLx = davIns(intI).Item("aDes").Trim
        Catch ex As Exception
            strNomLx = ""
        End Try
        Try
            strCveAlt = davIns(intI).Item("aPrv").Trim
        Catch ex As Exception
            strCveAlt = ""
        End Try
        ' The short name puts the alternate key and two spaces before the long name: "AB12" and
        ' "LECHE 1L" give "AB12  LECHE 1L". Only this short name is capped, at 40 characters.
        If strCveAlt <> "" Then strNomCx = strCveAlt & "  " & strNomLx Else strNomCx = strNomLx
        If Len(strNomCx) > 40 Then strNomCx = Mid(strNomCx, 1, 40)
        Try
            decPre = davIns(intI).Item("aPve")
        Catch ex As Exception
            decPre = 0
        End Try
        Try
            strTabIva = davIns(intI).Item("aIva").Trim
        Catch ex As Exception
            strTabIva = "0"
        End Try
        Try
            strCvePlu = davIns(intI).Item("aPlu").Trim
        Catch ex As Exception
            ' "81101" is the PLU default, and Validar_Plu81101 then runs on whatever strCvePlu
            ' holds.
            strCvePlu = "81101"
        End Try
        Call Validar_Plu81101()
        Try
            strIeps = davIns(intI).Item("aIesp").Trim
        Catch ex As Exception
            strIeps = "00"
        End Try
        Try
            ' The Mid statement overwrites characters 99 and 100 of strVecSku in place, never
            ' makes the string longer, and replaces fewer characters if strIeps is shorter. If the
            ' vector is too short, the error is swallowed and the vector is left unchanged.
            Mid(strVecSku, 99, 2) = strIeps
        Catch ex As Exception
        End Try


        Select Case bolExisteSku
            Case False      ' No existe SKU en PdvSku, dar de alta SKU: INSERT
                ' These values are positional; strVecSku is the twelfth value, the same column
                ' that Leer_SkuPdv2 reads with GetString(11).
                strSku = "INSERT INTO PdvSku VALUES (" _
                        & PreparaStr(strCveSku) _
                        & "," & PreparaStr(strNomLx) _
                        & "," & PreparaStr(strNomCx) _
                        & "," & PreparaStr(decPre) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(strTabIva) _
                        & "," & PreparaStr(strVecSku) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(strCvePlu) _
                        & "," & PreparaStr(strCveAlt) _
                        & "," & PreparaStr(0) _
                        & ")"
                dapSku.InsertCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datosPdv()

            Case bolResp    ' Existe SKU en PdvSku, actualizar SKU: UPDATE
                ' The row is matched by PdvSku_Cve = strCveSku, and the vector written back
                ' already carries the IEPS code.
                strSku = "UPDATE PdvSku SET PdvSku_NomL = " & PreparaStr(strNomLx) _
                         & " ,PdvSku_NomC = " & PreparaStr(strNomCx) _
                         & " ,PdvSku_Pre = " & PreparaStr(decPre) _
                         & " ,PdvSku_TabIva = " & PreparaStr(strTabIva) _
                         & " ,PdvSku_Vec = " & PreparaStr(strVecSku) _
                         & " ,PdvSku_Plu = " & PreparaStr(strCvePlu) _
                         & " ,PdvSku_CveAlt = " & PreparaStr(strCveAlt) _
                         & " WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
                dapSku.UpdateCommand = New SqlCommand(strSku, cnnBDSku)
                strDatos = strSku
                Call Actualiza_datosPdv()
        End Select

    End Sub

    ''' <summary>
    ''' Returns "" on success and the exception message on failure. A connection that is already
    ''' open returns "" and is left open. Otherwise the connection is opened and then always closed
    ''' and disposed, so even a successful test leaves it closed.
    ''' </summary>
    Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Dim Resultado As String

        If cnnBDOpe.State = ConnectionState.Open Then Return ""

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()
            Resultado = ""
        Catch ex As Exception
            Resultado = ex.Message
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        Return Resultado

    End Function

    ''' <summary>
    ''' Reads the SegAnos row with key "0001" and stores its column 1 in strVecAnos. If there is no
    ''' row or any error occurs, strVecAnos keeps its previous value and nothing is reported.
    ''' </summary>
    Private Sub Leer_VectorAnos()
        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSeg
            cnnBDSeg.Open()
            '--- Leer el vector de años
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " & PreparaStr("0001")
            cmdDatos = New SqlCommand(strAnos, cnnBDSeg)
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.HasRows AndAlso darTemp.Read Then
                strVecAnos = darTemp.GetString(1)
            End If

            cmdDatos.Dispose()
            darTemp.Close()
        Catch ex As Exception
        Finally
            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the supply whose OpeIns_Upc equals strCveSku through cnnBDSku, which must already be
    ''' open because this method never opens it. Only the first row is read; if none matches,
    ''' strClave keeps its previous value.
    ''' </summary>
    Private Sub Leer_SkuOpe()
        Try
            ' The flag is reset first, so any failure leaves it False, and a following Alta_Insumo
            ' would then take the insert branch.
            bolExisteSku = False
            strSku = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(strCveSku)
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader()
            If darSku.HasRows AndAlso darSku.Read Then
                Try
                    strClave = darSku.GetString(0) '--- Insumo
                Catch ex As Exception
                    strClave = ""
                End Try
                bolExisteSku = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only checks whether a PdvSku row with key strCveSku exists; cnnBDSku must already be open.
    ''' </summary>
    Private Sub Leer_SkuPdv()
        Try
            bolExisteSku = False
            strSku = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader()

            If darSku.HasRows AndAlso darSku.Read Then
                bolExisteSku = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Dispose()
        End Try
    End Sub

    Private Sub Leer_SkuPdv2()
        Try
            bolExisteSku = False
            ' The default of 100 zeros remains when no row is found or column 11 cannot be read as
            ' a string, for example when it is null.
            strVecSku = StrDup(100, "0")
            strSku = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & PreparaStr(strCveSku)
            cmdSku = New SqlCommand(strSku, cnnBDSku)
            dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            darSku = cmdSku.ExecuteReader()

            If darSku.HasRows AndAlso darSku.Read Then
                Try
                    strVecSku = darSku.GetString(11)
                Catch ex As Exception

                End Try
                bolExisteSku = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSku.Dispose()
            dapSku.Dispose()
            If Not darSku Is Nothing Then darSku.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Scans the keys in order with one query per candidate. For intJ = 42, strCveIns is "00042"
    ''' and strClave is "000042". On success, strClave holds the first free key and bolEspacioDisp
    ''' is True.
    ''' </summary>
    Private Sub Asignar_Numero()
        '--- Buscar el primer número de insumo disponible
        For intJ = 1 To 99999
            strCveIns = StrDup(5 - Len(intJ.ToString.Trim), "0") & intJ.ToString.Trim
            strClave = "0" & strCveIns
            If strClave <> "000000" Then
                Call Existe_Ins()
                ' Existe_Ins clears strClave when its query fails, which ends the scan and reports
                ' no space available.
                If strClave = "" Then Exit For
                If Not bolExisteIns Then
                    bolEspacioDisp = True
                    Exit Sub
                End If
            End If
        Next
        ' Reached when all 99999 keys are taken or a lookup failed.
        bolEspacioDisp = False

    End Sub

    ''' <summary>
    ''' Needs cnnBDIns to be open. The reader is closed in Finally so the next query on the same
    ''' connection can execute.
    ''' </summary>
    Private Sub Existe_Ins()
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            cmdIns = New SqlCommand(strIns, cnnBDIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDIns)
            darIns = cmdIns.ExecuteReader()
            ' Any row counts as taken. If the query fails, the key is treated as taken and
            ' strClave is cleared so that the search stops.
            If darIns.HasRows Then bolExisteIns = True

        Catch ex As Exception
            bolExisteIns = True
            strClave = ""
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If Not darIns Is Nothing Then darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes one OpeIfi row for the current strJ. The key is strJ followed by strClave, so "007"
    ''' and "000042" give "007000042". strJ and strClave are also stored in their own columns, and
    ''' every other column is 0.
    ''' </summary>
    Private Sub Grabar_Ifi()
        Try
            strIns = "INSERT INTO OpeIfi VALUES (" _
                        & PreparaStr(strJ & strClave) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(strJ) _
                        & "," & PreparaStr(strClave) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & "," & PreparaStr(0) _
                        & ")"


            dapIns.InsertCommand = New SqlCommand(strIns, cnnBDIns)
            strDatos = strIns
            Call Actualiza_datosOpe()
        Catch ex As Exception
            ' Errors are shown and swallowed, so the caller's loop goes on with the next strJ.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

End Class
