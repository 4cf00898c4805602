' Copies one record and its detail rows into a second set of tables: the PdvCta row whose
' PdvCta_Con equals intPtr goes to PdvCtaCer, and the PdvCdx and PdvPag rows whose _Ptr equals
' intPtr go to PdvCdxCer and PdvPagCer. Each Exhibe_ method loads source rows into a DataView. The
' matching Verificar_ method coerces every column to a string, whole-number or decimal value, and
' formats the date column into strFechaG. The INSERT text is then built by concatenation and run
' by Actualiza_datos on the already open cnnBDCta. The detail rows take intPtrNvo as their first
' value, and Leer_Ptr finds it by looking up strFolTxt in PdvCtaCer, so the header must be
' inserted and read back first. The loops share the form fields intI and strFechaG with the
' Verificar_ methods.
Imports System.Data
Imports System.Data.SqlClient
Imports ZXing
Imports ZXing.Common

Partial Public Class frmPos_ReimprimirComandas
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    '***** Ptr *****'
    '****************'

    '***** Cta *****'
    '***************'

    '***** Cta2 *****'
    '****************'

    '***** Cdx *****'
    '***************'

    '***** Cdx2 *****'
    '****************'

    '***** Pag *****'
    '***************'

    '***** Pag2 *****'
    '****************'

#End Region
#Region "Cta"
    ''' <summary>
    ''' Copies row 0 of the header view into PdvCtaCer, so the source query is expected to yield one
    ''' header row per intPtr. Any exception raised while the statement is built ends the method
    ''' quietly, with no insert.
    ''' </summary>
    Private Sub Grabar_Cta()
        ' Loading comes before checking because Verificar_Cta works on davCta2 in place and also
        ' sets strFechaG, which the statement below uses as its second value.
        Exhibe_Cta2()

        Verificar_Cta()

        Try
            ' No column list is given, so values are matched to PdvCtaCer's columns by position.
            ' Source column 0 is left out, column 2 is replaced by strFechaG, and columns 1 and 3
            ' to 43 follow in order, 43 values in all.
            strCta = "INSERT INTO PdvCtaCer VALUES (" & PreparaStr(davCta2(0)(1)) & "," &
                                                             PreparaStr(strFechaG) & "," &
                                                             PreparaStr(davCta2(0)(3)) & "," &
                                                             PreparaStr(davCta2(0)(4)) & "," &
                                                             PreparaStr(davCta2(0)(5)) & "," &
                                                             PreparaStr(davCta2(0)(6)) & "," &
                                                             PreparaStr(davCta2(0)(7)) & "," &
                                                             PreparaStr(davCta2(0)(8)) & "," &
                                                             PreparaStr(davCta2(0)(9)) & "," &
                                                             PreparaStr(davCta2(0)(10)) & "," &
                                                             PreparaStr(davCta2(0)(11)) & "," &
                                                             PreparaStr(davCta2(0)(12)) & "," &
                                                             PreparaStr(davCta2(0)(13)) & "," &
                                                             PreparaStr(davCta2(0)(14)) & "," &
                                                             PreparaStr(davCta2(0)(15)) & "," &
                                                             PreparaStr(davCta2(0)(16)) & "," &
                                                             PreparaStr(davCta2(0)(17)) & "," &
                                                             PreparaStr(davCta2(0)(18)) & "," &
                                                             PreparaStr(davCta2(0)(19)) & "," &
                                                             PreparaStr(davCta2(0)(20)) & "," &
                                                             PreparaStr(davCta2(0)(21)) & "," &
                                                             PreparaStr(davCta2(0)(22)) & "," &
                                                             PreparaStr(davCta2(0)(23)) & "," &
                                                             PreparaStr(davCta2(0)(24)) & "," &
                                                             PreparaStr(davCta2(0)(25)) & "," &
                                                             PreparaStr(davCta2(0)(26)) & "," &
                                                             PreparaStr(davCta2(0)(27)) & "," &
                                                             PreparaStr(davCta2(0)(28)) & "," &
                                                             PreparaStr(davCta2(0)(29)) & "," &
                                                             PreparaStr(davCta2(0)(30)) & "," &
                                                             PreparaStr(davCta2(0)(31)) & "," &
                                                             PreparaStr(davCta2(0)(32)) & "," &
                                                             PreparaStr(davCta2(0)(33)) & "," &
                                                             PreparaStr(davCta2(0)(34)) & "," &
                                                             PreparaStr(davCta2(0)(35)) & "," &
                                                             PreparaStr(davCta2(0)(36)) & "," &
                                                             PreparaStr(davCta2(0)(37)) & "," &
                                                             PreparaStr(davCta2(0)(38)) & "," &
                                                             PreparaStr(davCta2(0)(39)) & "," &
                                                             PreparaStr(davCta2(0)(40)) & "," &
                                                             PreparaStr(davCta2(0)(41)) & "," &
                                                             PreparaStr(davCta2(0)(42)) & "," &
                                                             PreparaStr(davCta2(0)(43)) & ")"

            dapCta.InsertCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)

            ' Actualiza_datos runs whatever is in strDatos, so the finished statement is handed
            ' over through that shared field.
            strDatos = strCta
            Actualiza_datos()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Normalizes columns 1 to 43 of row 0 by the type the insert expects, writing each value back
    ''' into the view so the concatenation reads the cleaned value. The first branch that lists a
    ''' column number is the one that runs.
    ''' </summary>
    Private Sub Verificar_Cta()
        For intJ = 1 To 43
            Select Case intJ
                ' Text columns: if reading or converting the value throws, for example on a
                ' database null, an empty string is written back instead.
                Case 1, 3, 4, 7, 8, 9, 14, 16, 17, 1, 17, 18, 20, 22, 23, 34, 38, 39, 40
                    Try
                        strX = davCta2(0)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCta2(0)(intJ) = strX
                ' Whole-number columns: a value that can't be read or converted is replaced by 0.
                Case 5, 6, 15, 19, 21, 35, 36, 37
                    Try
                        intX = davCta2(0)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCta2(0)(intJ) = intX
                ' Decimal amount columns: a value that can't be read or converted is replaced by
                ' 0, so a null amount is sent as 0 rather than failing the insert.
                Case 10, 11, 12, 13, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 42, 43
                    Try
                        decX = davCta2(0)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCta2(0)(intJ) = decX
                ' Column 2 is not written back. Its formatted text goes into strFechaG, which
                ' Grabar_Cta places in the date position.
                Case 2
                    Try
                        ' The pattern gives year, month and day as unseparated digits, then a
                        ' space and a 24-hour time. SQL Server reads this form the same way under
                        ' any date-format setting.
                        strFechaG = Format(davCta2(0)(intJ), "yyyyMMdd HH:mm:ss").ToString

                    Catch ex As Exception
                        ' If the column can't be formatted as a date, the current time is copied
                        ' instead.
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

                    End Try
                Case 41
                    ' Column 41 always receives mEmp, whatever the source row held.
                    davCta2(0)(intJ) = mEmp
            End Select

        Next

    End Sub
#End Region
#Region "Ptr"
    ''' <summary>
    ''' Reads back the first column of the PdvCtaCer row whose PdvCta_FolTxt matches strFolTxt into
    ''' intPtrNvo, which the detail copies use as their parent value. The query has no ORDER BY, so
    ''' if several rows match, only the first one returned is used.
    ''' </summary>
    Private Sub Leer_Ptr()

        Try
            cnnBDPtr.ConnectionString = modstrcnnBDPdv
            cnnBDPtr.Open()

            strPtr = "SELECT * FROM PdvCtaCer " & "WHERE PdvCta_FolTxt" & " = " & PreparaStr(strFolTxt)
            cmdPtr = New SqlClient.SqlCommand(strPtr, cnnBDPtr)
            dapPtr.SelectCommand = New SqlClient.SqlCommand(strPtr, cnnBDPtr)
            darPtr = cmdPtr.ExecuteReader

            ' When nothing matches, intPtrNvo keeps whatever value it held before this call.
            If darPtr.HasRows Then
                If darPtr.Read Then

                    Try
                        ' If the first column is not a 32-bit integer, or is null, GetInt32 throws
                        ' and 0 is used.
                        intPtrNvo = darPtr.GetInt32(0)
                    Catch ex As Exception
                        intPtrNvo = 0
                    End Try


                End If
            End If
        Catch ex As Exception
            ' Errors are only shown to the user. The caller carries on with intPtrNvo as it
            ' stands.
            MessageBox.Show(ex.Message.ToString)

        Finally
            ' The connection is closed last, after the reader has been closed, because a
            ' connection can't be released while its reader is still open.
            If Not cmdPtr Is Nothing Then cmdPtr.Dispose()
            dapPtr.Dispose()
            If Not darPtr Is Nothing Then darPtr.Close()

            cnnBDPtr.Close()
            cnnBDPtr.Dispose()
        End Try
    End Sub
#End Region
#Region "Cardex"
    ''' <summary>
    ''' Inserts one PdvCdxCer row per pass. Each pass reloads the PdvCdx rows for intPtr and copies
    ''' row intI of that fresh view.
    ''' </summary>
    Private Sub Registrar_Cardex()

        ' The bound comes from davCdx, but the rows are read from davCdx2. So davCdx must not hold
        ' more rows than the PdvCdx query returns for intPtr, or indexing davCdx2(intI) fails.
        For intI = 0 To davCdx.Count - 1

            ' Reloading replaces davCdx2 on every pass. Normalized values from earlier passes are
            ' discarded, and only row intI is normalized before it is copied.
            Exhibe_Cdx2()

            ' Verificar_Cdx reads the class-level intI set by this loop, so it must be called from
            ' inside it.
            Verificar_Cdx()

            ' Positional VALUES of 33 items: intPtrNvo takes the place of source column 1, column
            ' 0 is left out, and strFechaG stands in for column 3.
            strCta = "INSERT INTO PdvCdxCer VALUES (" & PreparaStr(intPtrNvo) & "," &
                                                             PreparaStr(davCdx2(intI)(2)) & "," &
                                                             PreparaStr(strFechaG) & "," &
                                                             PreparaStr(davCdx2(intI)(4)) & "," &
                                                             PreparaStr(davCdx2(intI)(5)) & "," &
                                                             PreparaStr(davCdx2(intI)(6)) & "," &
                                                             PreparaStr(davCdx2(intI)(7)) & "," &
                                                             PreparaStr(davCdx2(intI)(8)) & "," &
                                                             PreparaStr(davCdx2(intI)(9)) & "," &
                                                             PreparaStr(davCdx2(intI)(10)) & "," &
                                                             PreparaStr(davCdx2(intI)(11)) & "," &
                                                             PreparaStr(davCdx2(intI)(12)) & "," &
                                                             PreparaStr(davCdx2(intI)(13)) & "," &
                                                             PreparaStr(davCdx2(intI)(14)) & "," &
                                                             PreparaStr(davCdx2(intI)(15)) & "," &
                                                             PreparaStr(davCdx2(intI)(16)) & "," &
                                                             PreparaStr(davCdx2(intI)(17)) & "," &
                                                             PreparaStr(davCdx2(intI)(18)) & "," &
                                                             PreparaStr(davCdx2(intI)(19)) & "," &
                                                             PreparaStr(davCdx2(intI)(20)) & "," &
                                                             PreparaStr(davCdx2(intI)(21)) & "," &
                                                             PreparaStr(davCdx2(intI)(22)) & "," &
                                                             PreparaStr(davCdx2(intI)(23)) & "," &
                                                             PreparaStr(davCdx2(intI)(24)) & "," &
                                                             PreparaStr(davCdx2(intI)(25)) & "," &
                                                             PreparaStr(davCdx2(intI)(26)) & "," &
                                                             PreparaStr(davCdx2(intI)(27)) & "," &
                                                             PreparaStr(davCdx2(intI)(28)) & "," &
                                                             PreparaStr(davCdx2(intI)(29)) & "," &
                                                             PreparaStr(davCdx2(intI)(30)) & "," &
                                                             PreparaStr(davCdx2(intI)(31)) & "," &
                                                             PreparaStr(davCdx2(intI)(32)) & "," &
                                                             PreparaStr(davCdx2(intI)(33)) &
                                                             ")"

            dapCta.InsertCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            ' A failed insert only shows a message, so the loop goes on to the next row.
            Actualiza_datos()

        Next

    End Sub
    ''' <summary>
    ''' Same coercion scheme as Verificar_Cta, applied to columns 1 to 33 of row intI. Column 1 is
    ''' left alone because the insert sends intPtrNvo in its place.
    ''' </summary>
    Private Sub Verificar_Cdx()
        For intJ = 1 To 33
            Select Case intJ
                Case 2, 4, 5, 7, 11, 12, 13, 14, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29, 30
                    Try
                        strX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCdx2(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davCdx2(intI)(intJ) = intX
                Case 8, 9, 10, 15, 28, 31, 32, 33
                    Try
                        decX = davCdx2(intI)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davCdx2(intI)(intJ) = decX
                ' Column 3 holds the date here. Its formatted text replaces strFechaG, so
                ' strFechaG always reflects the row being inserted.
                Case 3
                    Try
                        strFechaG = Format(davCdx2(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString

                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

                    End Try
            End Select
        Next


    End Sub
#End Region
#Region "Pag"
    ''' <summary>
    ''' Same pattern as Registrar_Cardex, for PdvPag rows: each pass reloads the rows for intPtr,
    ''' normalizes row intI and inserts it into PdvPagCer. davPag must not hold more rows than that
    ''' query returns.
    ''' </summary>
    Private Sub Registar_Pago()

        For intI = 0 To davPag.Count - 1
            Exhibe_Pag2()
            Verificar_Pag()

            ' Positional VALUES of 18 items: intPtrNvo, then source column 2, then strFechaG from
            ' column 3, then columns 4 to 18.
            strCta = "INSERT INTO PdvPagCer VALUES (" & PreparaStr(intPtrNvo) & "," &
                                                     PreparaStr(davPag2(intI)(2)) & "," &
                                                     PreparaStr(strFechaG) & "," &
                                                     PreparaStr(davPag2(intI)(4)) & "," &
                                                     PreparaStr(davPag2(intI)(5)) & "," &
                                                     PreparaStr(davPag2(intI)(6)) & "," &
                                                     PreparaStr(davPag2(intI)(7)) & "," &
                                                     PreparaStr(davPag2(intI)(8)) & "," &
                                                     PreparaStr(davPag2(intI)(9)) & "," &
                                                     PreparaStr(davPag2(intI)(10)) & "," &
                                                     PreparaStr(davPag2(intI)(11)) & "," &
                                                     PreparaStr(davPag2(intI)(12)) & "," &
                                                     PreparaStr(davPag2(intI)(13)) & "," &
                                                     PreparaStr(davPag2(intI)(14)) & "," &
                                                     PreparaStr(davPag2(intI)(15)) & "," &
                                                     PreparaStr(davPag2(intI)(16)) & "," &
                                                     PreparaStr(davPag2(intI)(17)) & "," &
                                                     PreparaStr(davPag2(intI)(18)) & ")"


            dapCta.InsertCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)

            strDatos = strCta
            Actualiza_datos()

        Next

    End Sub
    ''' <summary>
    ''' Coerces columns 1 to 18 of row intI, which is the caller's loop index, into text,
    ''' whole-number or decimal values, with an empty string or 0 when a value can't be read or
    ''' converted.
    ''' </summary>
    Private Sub Verificar_Pag()
        For intJ = 1 To 18
            Select Case intJ
                Case 2, 4, 5, 7, 8, 9, 10, 11, 12, 13, 17, 18
                    Try
                        strX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davPag2(intI)(intJ) = strX
                Case 6
                    Try
                        intX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        intX = 0
                    End Try
                    davPag2(intI)(intJ) = intX
                Case 14, 15, 16
                    Try
                        decX = davPag2(intI)(intJ)
                    Catch ex As Exception
                        decX = 0
                    End Try
                    davPag2(intI)(intJ) = decX
                ' Date column 3 is formatted into strFechaG, falling back to the current time, for
                ' the insert that follows.
                Case 3
                    Try
                        strFechaG = Format(davPag2(intI)(intJ), "yyyyMMdd HH:mm:ss").ToString

                    Catch ex As Exception
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

                    End Try
            End Select
        Next


    End Sub
#End Region
#Region "ExhibeD"
    ''' <summary>
    ''' Loads the source header for intPtr into davCta2. The view stays usable after the adapter and
    ''' DataSet are disposed, because Fill has already copied the rows into memory. If the query
    ''' fails, a message is shown and davCta2 is cleared.
    ''' </summary>
    Private Sub Exhibe_Cta2()
        Try
            cnnBDCta2.ConnectionString = modstrcnnBDPdv
            cnnBDCta2.Open()
            strCta2 = "SELECT * FROM PdvCta " & "WHERE PdvCta_Con" & " = " & PreparaStr(intPtr)
            dapCta2.SelectCommand = New SqlClient.SqlCommand(strCta2, cnnBDCta2)
            dasCta2 = New DataSet
            dapCta2.Fill(dasCta2, "tabCta2")
            datCta2 = dasCta2.Tables("tabCta2")
            If Not dasCta2 Is Nothing Then
                davCta2 = New DataView
                davCta2 = dasCta2.Tables("tabCta2").DefaultView
            End If

        Catch ex As Exception
            davCta2 = Nothing
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta2.Dispose()
            dasCta2.Dispose()
            cnnBDCta2.Close()
            cnnBDCta2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the PdvCdx rows whose PdvCdx_Ptr equals intPtr into davCdx2. Unlike Exhibe_Cta2, a
    ''' failure shows a message and leaves davCdx2 holding whatever view it had before.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        Try
            ' The connection string is set on every call because Finally closes and disposes the
            ' connection at the end of each call.
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM PdvCdx " & "WHERE PdvCdx_Ptr" & " = " & PreparaStr(intPtr)
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            ' Fill copies the rows into the DataSet, so davCdx2 can still be read after the
            ' adapter and connection are released below.
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the PdvPag rows whose PdvPag_Ptr equals intPtr into davPag2 and releases the
    ''' connection straight away. On failure a message is shown and davPag2 keeps its earlier view.
    ''' </summary>
    Private Sub Exhibe_Pag2()
        Try
            cnnBDPag2.ConnectionString = modstrcnnBDPdv
            cnnBDPag2.Open()
            strPag2 = "SELECT * FROM PdvPag " & "WHERE PdvPag_Ptr" & " = " & PreparaStr(intPtr)
            dapPag2.SelectCommand = New SqlClient.SqlCommand(strPag2, cnnBDPag2)
            dasPag2 = New DataSet
            dapPag2.Fill(dasPag2, "tabPag2")
            datPag2 = dasPag2.Tables("tabPag2")
            If Not dasPag2 Is Nothing Then
                davPag2 = New DataView
                davPag2 = dasPag2.Tables("tabPag2").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPag2.Dispose()
            dasPag2.Dispose()
            cnnBDPag2.Close()
            cnnBDPag2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDCta, which this method neither opens nor closes, so
    ''' the connection must already be open. Errors are shown in a message box instead of being
    ''' thrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            'para actualizar los datos ejecutamos el comando creado anteriormente y accedemos ala BD  
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command is disposed whether or not the statement ran.
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

    Private Sub grdPag_Click(sender As Object, e As EventArgs)

    End Sub
End Class
