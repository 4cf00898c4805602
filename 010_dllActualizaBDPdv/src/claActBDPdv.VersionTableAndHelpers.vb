' Reads and writes the point-of-sale database through SQL text built by joining strings.
' Leer_TablaVersion, Actualiza_BDPdv and Leer_imp each open a connection from _connectionString,
' put their result in shared fields (strVector, davImp, bolError), and close and dispose the
' connection in Finally. Actualizar_Tamaño instead passes each statement through strDatos to
' Actualiza_datos2, which uses cnnBDPdv as it stands. PreparaStr quotes the values that go into
' the SQL text.
Imports System.Data.SqlClient

Partial Public Class claActBDPdv

    Private Sub Actualizar_Tamaño()
        ' PreparaStr gets the integer 14 as the string "14", so the column is set to the quoted
        ' literal '14'; the keys 1 to 5 are quoted the same way.
        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(1)
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        ' The statement runs through Actualiza_datos2 on cnnBDPdv, so that connection must
        ' already be open. A failed key is ignored and the next one still runs.
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(2)
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(3)
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(4)
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(5)
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        Actualiza_datos2()
    End Sub
    Private Sub Leer_TablaVersion()
        Try
            cnnBDPdv.ConnectionString = _connectionString
            cnnBDPdv.Open()

            strVersion = "SELECT * FROM PdvVersion"
            cmdVersion = New SqlCommand(strVersion, cnnBDPdv)
            darVersion = cmdVersion.ExecuteReader

            ' bolError becomes False only after a row is read, and strVector takes the trimmed
            ' first column of that first row; a NULL or non-string value there raises an exception
            ' that sets bolError to True.
            If darVersion.HasRows() Then
                If darVersion.Read Then
                    bolError = False
                    strVector = darVersion.GetString(0).Trim
                End If
            Else
                bolError = True
            End If
        Catch ex As Exception
            bolError = True
        Finally
            ' This runs on success and on failure, and it closes the connection, so the reader
            ' cannot be used after the method returns.
            cmdVersion.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The statement in strVersion runs as a non-query, so the caller must set strVersion first,
    ''' because Leer_TablaVersion leaves the SELECT there. bolError is False on success and True on
    ''' any failure.
    ''' </summary>
    Private Sub Actualiza_BDPdv()
        Try
            cnnBDPdv.ConnectionString = _connectionString
            cnnBDPdv.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDPdv)

            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDPdv)

            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Any failure is swallowed. It leaves davImp empty, so the caller's loop does not
    ''' run on the rows of an earlier call.
    ''' </summary>
    Private Sub Leer_imp()
        Try
            cnnBDImp.ConnectionString = _connectionString
            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)

            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            ' datImp and davImp both refer to the tabImp table filled from vwImp, and the caller
            ' reads its rows through davImp.
            datImp = dasImp.Tables("tabImp")

            If Not (dasImp Is Nothing) Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
            End If
        Catch ex As Exception
            davImp = New DataView
        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos2()
        Try
            ' Every exception is discarded and nothing is returned, so a caller cannot tell a
            ' failed statement from one that succeeded.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception

        Finally
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input gives the unquoted keyword NULL. A Nothing argument
        ' raises an exception at Trim.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            ' Single quotes are doubled before the value is trimmed and wrapped, so O'Neil with a
            ' trailing space becomes 'O''Neil'.
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
End Class
