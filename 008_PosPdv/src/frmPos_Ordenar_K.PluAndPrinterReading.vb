' Part of the order form that copies printer and catalog records from in-memory data views into
' form-level fields, reads account rows from the database, filters the board view and assigns
' printers to order lines. Each lookup scans a view in order, stops at the first row whose key
' matches, and sets an existence flag that callers check. Each column read falls back to a default
' when it throws. Callers set the key fields (mImp, strPluX, strCta, mPtr, strCveTab) before
' calling and read the results from shared fields afterwards. Asignar_Imp2 walks the order lines
' in davCdx, looks up routing in davRef, can apply the time schedule through ReAsignar_Impresoras,
' and can replace printer codes with their alternate names from davImp.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Drawing.Printing

#End Region

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Leer"


    ''' <summary>
    ''' Looks up the printer whose aCve equals mImp in davImp. The output fields are reset first, so
    ''' when nothing matches, bolExiste is False and the fields hold defaults rather than values
    ''' from an earlier call.
    ''' </summary>
    Private Sub Leer_Impresora()
        bolExiste = False
        strVecImp = StrDup(50, "0")
        strVecCmd = StrDup(50, " ")
        mNomImpCom = ""
        intTipImp = 0
        For intImp = 0 To davImp.Count - 1
            If mImp = davImp.Item(intImp).Item("aCve") Then
                Try
                    ' If the column holds a null value, the late-bound Trim call fails and the
                    ' catch turns it into an empty string.
                    mNomImpCom = davImp.Item(intImp).Item("aUrl").Trim
                Catch ex As Exception
                    mNomImpCom = ""
                End Try

                Try
                    strVecImp = davImp.Item(intImp).Item("aVec")
                Catch ex As Exception
                    strVecImp = StrDup(100, "0")
                End Try
                Try
                    intTipImp = davImp.Item(intImp).Item("aTipImp")
                Catch ex As Exception
                    intTipImp = 0
                End Try
                Try
                    strVecCmd = davImp.Item(intImp).Item("aVecCmd")
                Catch ex As Exception
                    strVecCmd = StrDup(50, " ")
                End Try
                bolExiste = True
                ' Only the first matching row is used; later rows with the same key are ignored.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads names, nine prices, table codes, modifier flag and the flag vector for the PLU in
    ''' strPluX. Names and prices are reset before the scan, but strTabAltX, strTabIva, strModX,
    ''' mVecPlu and intCanCmbCub are only assigned on a match, so after a miss they keep their
    ''' previous values.
    ''' </summary>
    Private Sub Leer_Plu()
        bolExistePlu = False
        strNomLX = ""
        strNomCX = ""
        decPre1 = 0
        decPre2 = 0
        decPre3 = 0
        decPre4 = 0
        decPre5 = 0
        decPre6 = 0
        decPre7 = 0
        decPre8 = 0
        decPre9 = 0

        Reasignar_NombreLargo()

        For intCat = 0 To davCat.Count - 1
            If davCat.Item(intCat).Item("aCve") = strPluX Then
                Try
                    strNomLX = davCat.Item(intCat).Item("aNomL").TrimEnd
                Catch ex As Exception
                    strNomLX = ""
                End Try
                Try
                    strNomCX = davCat.Item(intCat).Item("aNomC").Trim
                Catch ex As Exception
                    strNomCX = ""
                End Try
                Try
                    ' Price 1 is stored as read, with no rounding, unlike prices 2 to 9 below.
                    decPre1 = davCat.Item(intCat).Item("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try
                Try
                    strTabAltX = davCat.Item(intCat).Item("aTab")
                Catch ex As Exception
                    strTabAltX = ""
                End Try
                Try
                    strTabIva = davCat.Item(intCat).Item("aTabIva")
                Catch ex As Exception
                    strTabIva = "0"
                End Try
                Try
                    strModX = davCat.Item(intCat).Item("aMod")
                Catch ex As Exception
                    strModX = "0"
                End Try
                Try
                    ' Formatting with "##0.00" and parsing back rounds to two decimals, for
                    ' example 12.345 becomes "12.35" and then 12.35. Both steps use the current
                    ' culture, so the separator written is the one parsed.
                    decPre2 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre2")), "##0.00").ToString())
                Catch ex As Exception
                    decPre2 = 0
                End Try
                Try
                    decPre3 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre3")), "##0.00").ToString())
                Catch ex As Exception
                    decPre3 = 0
                End Try
                Try
                    decPre4 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre4")), "##0.00").ToString())
                Catch ex As Exception
                    decPre4 = 0
                End Try
                Try
                    decPre5 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre5")), "##0.00").ToString())
                Catch ex As Exception
                    decPre5 = 0
                End Try
                Try
                    decPre6 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre6")), "##0.00").ToString())
                Catch ex As Exception
                    decPre6 = 0
                End Try
                Try
                    decPre7 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre7")), "##0.00").ToString())
                Catch ex As Exception
                    decPre7 = 0
                End Try
                Try
                    decPre8 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre8")), "##0.00").ToString())
                Catch ex As Exception
                    decPre8 = 0
                End Try
                Try
                    decPre9 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre9")), "##0.00").ToString())
                Catch ex As Exception
                    decPre9 = 0
                End Try
                Try
                    mVecPlu = davCat.Item(intCat).Item("aVec")
                Catch ex As Exception
                    mVecPlu = StrDup(200, "0")
                End Try
                ' Mid is 1-based, so this tests character 42 of the PLU vector. When it is not "1"
                ' the count is 1. Otherwise Obtener_CanCmbCub supplies the count, and a zero
                ' result is raised to 1 so callers never see less than 1.
                If Mid(mVecPlu, 42, 1) <> "1" Then
                    intCanCmbCub = 1
                Else
                    Obtener_CanCmbCub()
                    If intCanCmbCub = 0 Then
                        intCanCmbCub = 1
                    End If
                End If
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' A lighter lookup that fills only the names and the flag vector. The vector is reset to 200
    ''' "0" characters, so flag checks with Mid after a miss read "0".
    ''' </summary>
    Private Sub Leer_NomPlu()
        strNomLX = ""
        strNomCX = ""
        strVecPlu = StrDup(200, "0")
        bolExistePlu = False
        For intCat = 0 To davCat.Count - 1
            If strPluX = davCat.Item(intCat).Item("aCve") Then
                Try
                    strNomLX = davCat.Item(intCat).Item("aNomL").TrimEnd
                Catch ex As Exception
                    strNomLX = ""
                End Try
                Try
                    strNomCX = davCat.Item(intCat).Item("aNomC").Trim
                Catch ex As Exception
                    strNomCX = ""
                End Try
                Try
                    strVecPlu = davCat.Item(intCat).Item("aVec").Trim
                Catch ex As Exception
                    strVecPlu = StrDup(200, "0")
                End Try
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets decPuntos from the aPre8 column, rounded to two decimals as in Leer_Plu. It stays 0
    ''' when the PLU is not found. decPre8 is also overwritten as a side effect.
    ''' </summary>
    Private Sub Leer_Puntos()
        decPuntos = 0
        For intCat = 0 To davCat.Count - 1
            If davCat.Item(intCat).Item("aCve") = strPluX Then
                Try
                    decPre8 = CDec(Format(CDec(davCat.Item(intCat).Item("aPre8")), "##0.00").ToString())
                Catch ex As Exception
                    decPre8 = 0
                End Try
                decPuntos = decPre8
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Refreshes only mVecPlu. There is no reset, so on a miss it keeps its previous value.
    ''' </summary>
    Private Sub Leer_mVecPlu()
        For intCat = 0 To davCat.Count - 1
            If strPluX = davCat.Item(intCat).Item("aCve") Then
                Try
                    mVecPlu = davCat.Item(intCat).Item("aVec").Trim
                Catch ex As Exception
                    mVecPlu = StrDup(200, "0")
                End Try
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the query the caller placed in strCta and reads the first row by column ordinal (0, 1,
    ''' 2, 8, 16, 35, 44). The query's column order must match these positions. Any error is
    ''' swallowed, so bolExisteCta = False means either no row or a failure.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            strCve = ""
            mImpNot = 0
            bolExisteCta = False
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read() Then
                    Try
                        ' mPtr becomes the key that Leer_CertificadoApp uses later; -1 is the
                        ' value used when this column cannot be read.
                        mPtr = darCta.GetInt32(0)
                    Catch ex As Exception
                        mPtr = -1
                    End Try
                    Try
                        strHor = darCta.GetString(1)
                    Catch ex As Exception
                        strHor = ""
                    End Try
                    Try
                        datFec = darCta.GetDateTime(2)
                        ' Stored as a 24-hour "yyyyMMdd HH:mm:ss" string. A missing or unreadable
                        ' date falls back to the current time.
                        strFechaG = Format(datFec, "yyyyMMdd HH:mm:ss").ToString
                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    End Try
                    Try
                        strAut = darCta.GetString(8)
                    Catch ex As Exception
                        strAut = "8"
                    End Try
                    Try
                        strLoc = darCta.GetString(16)
                    Catch ex As Exception
                        strLoc = "1"
                    End Try
                    Try
                        intDiaX = darCta.GetInt32(35)
                    Catch ex As Exception
                        intDiaX = 1
                    End Try
                    Try
                        mWeb = darCta.GetInt32(44)
                    Catch ex As Exception
                        mWeb = 0
                    End Try
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception
        Finally
            ' Cleanup runs on success and on failure. The reader is closed only if one was
            ' created, and it is closed before the connection.
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the PdvCta row whose PdvCta_Con equals mPtr, so Leer_Cta must run first to set
    ''' mPtr. It overwrites strCta, and it reads the columns at ordinals 46 and 49 with trimming,
    ''' falling back to empty strings.
    ''' </summary>
    Private Sub Leer_CertificadoApp()
        Try
            strNumCert = ""
            strTarjPun = ""
            bolExisteCta = False
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read() Then
                    Try
                        strNumCert = darCta.GetString(46).Trim
                    Catch ex As Exception
                        strNumCert = ""
                    End Try
                    Try
                        strTarjPun = darCta.GetString(49).Trim
                    Catch ex As Exception
                        strTarjPun = ""
                    End Try
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

#End Region

#Region "Exhibir"

    ''' <summary>
    ''' The filter is cleared first, so if building or applying the new filter throws, the view
    ''' shows all rows instead of the previous board.
    ''' </summary>
    Private Sub Exhibir_Tablero()
        davTab.RowFilter = ""
        Try
            davTab.RowFilter = "aTab = " & PreparaStr(strCveTab)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Imp2"

    ''' <summary>
    ''' For each line in davCdx with aMod "0", copies the primary and secondary printers from the
    ''' first davRef row with the same PLU. Any other line takes whatever strImpX and strImp2 hold
    ''' from the last processed line, so such lines inherit from the line before them in view order.
    ''' A leading one gets empty strings, and a "0" line with no davRef match is left unchanged
    ''' while its predecessor's printers carry forward.
    ''' </summary>
    Private Sub Asignar_Imp2()
        '0 Se toman los Cod de impresora de Pdv Prg
        strImpX = ""
        strImp2 = ""
        For int2 = 0 To davCdx.Count - 1
            Try
                strPluT = davCdx(int2).Item("aPlu")
            Catch ex As Exception
                strPluT = ""
            End Try
            Try
                strModT = davCdx(int2).Item("aMod")
            Catch ex As Exception
                strModT = ""
            End Try
            If strModT = "0" Then
                For intJ = 0 To davRef.Count - 1
                    If strPluT = davRef.Item(intJ).Item("aPlu") Then
                        Try
                            strImpX = davRef.Item(intJ).Item("aImp")
                        Catch ex As Exception
                            strImpX = ""
                        End Try
                        Try
                            strImp2 = davRef.Item(intJ).Item("aImp2")
                        Catch ex As Exception
                            strImp2 = ""
                        End Try
                        ' Asignar formato de impresoras matricial.
                        If Mid(mVecPdv, 47, 1) = "1" Then
                            ReAsignar_Impresoras()
                        End If
                        davCdx(int2).Item("aImp") = strImpX
                        davCdx(int2).Item("aImp2") = strImp2
                        ' Asignar Nombre de Impresoras
                        If Mid(mVecPdv, 35, 1) = "1" Then
                            For intImp = 0 To davImp.Count - 1
                                If strImpX = davImp.Item(intImp).Item("aCve") Then
                                    strImpX = davImp.Item(intImp).Item("aAlt")
                                    Exit For
                                End If
                            Next
                            ' Keeps the secondary printer code before it is replaced by its
                            ' alternate name.
                            strImpT2 = strImp2
                            For intImp = 0 To davImp.Count - 1
                                If strImp2 = davImp.Item(intImp).Item("aCve") Then
                                    strImp2 = davImp.Item(intImp).Item("aAlt")
                                    Exit For
                                End If
                            Next
                            davCdx(int2).Item("aImp") = strImpX
                            davCdx(int2).Item("aImp2") = strImp2
                        End If
                        Exit For
                    End If
                Next
            Else
                davCdx(int2).Item("aImp") = strImpX
                davCdx(int2).Item("aImp2") = strImp2
            End If
        Next
    End Sub

    Private Sub ReAsignar_Impresoras()
        ' DayOfWeek is 0 for Sunday, so this gives -1 on Sunday and 0 on Monday.
        intDia = Now.DayOfWeek - 1
        ' Times are compared as zero-padded 24-hour "HH:mm" strings, so string order equals time
        ' order, for example "09:30" >= "08:00".
        strHorNow = Format(Now, "HH:mm").ToString
        ' Matching uses the original code, so rules do not chain. With A to B at 08:00 and B to C
        ' at 09:00, a line on A at 10:00 gets B, not C.
        Dim strImpOrg As String = strImpX
        ' Each schedule row whose aImp1 is a known printer equal to the line's printer and whose
        ' start time aHor has passed replaces strImpX with aImp2. Later matching rows overwrite
        ' earlier ones, so the last such row in view order wins.
        For intJ = 0 To mdavImp.Count - 1
            For intI = 0 To mdavPrg.Count - 1
                If mdavImp.Item(intJ).Item("aCve") = mdavPrg.Item(intI).Item("aImp1") AndAlso strImpOrg = mdavPrg.Item(intI).Item("aImp1") Then
                    If strHorNow >= mdavPrg.Item(intI).Item("aHor") Then
                        strImpX = mdavPrg.Item(intI).Item("aImp2")
                    End If
                End If
            Next
        Next
    End Sub

#End Region

#Region "Imp Tip"

    ''' <summary>
    ''' Simpler routing that writes only aImp and treats every line alike, whatever its aMod.
    ''' strImp2 is read but not written to the line.
    ''' </summary>
    Private Sub Asignar_ImpTip()
        '0 Se toman los Cod de impresora de Pdv Prg
        strImpTip = ""
        For int2 = 0 To davCdx.Count - 1
            Try
                strPluT = davCdx(int2).Item("aPlu")
            Catch ex As Exception
                strPluT = ""
            End Try
            For intJ = 0 To davRef.Count - 1
                If strPluT = davRef.Item(intJ).Item("aPlu") Then
                    Try
                        strImpX = davRef.Item(intJ).Item("aImp")
                    Catch ex As Exception
                        strImpX = ""
                    End Try
                    Try
                        strImp2 = davRef.Item(intJ).Item("aImp2")
                    Catch ex As Exception
                        strImp2 = ""
                    End Try
                    ' Every line whose PLU is in davRef gets aImp set to its routed printer.
                    ' Lines with no match are left unchanged.
                    davCdx(int2).Item("aImp") = strImpX
                    ' Stops at the first davRef row with the same PLU, so duplicate rows later in
                    ' the view have no effect.
                    Exit For
                End If
            Next
        Next
    End Sub

#End Region

End Class
