Imports System.Data.SqlClient

Partial Public Class claActBDPdv

    Private Sub Actualizar_Tamaño()
        ' Integer arguments are converted to text before quoting, so this gives SET PdvTpo_Let =
        ' '14' WHERE PdvTpo_Cve = '1'. The same value is applied to keys 1 to 5.
        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(1)
        _importAdapter.UpdateCommand = New SqlCommand(strImp, _importConnection)
        strDatos = strImp
        ' The statement runs through Actualiza_datos2 on _pdvConnection, so that connection must
        ' already be open. A failed key is ignored and the next one still runs.
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(2)
        _importAdapter.UpdateCommand = New SqlCommand(strImp, _importConnection)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(3)
        _importAdapter.UpdateCommand = New SqlCommand(strImp, _importConnection)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(4)
        _importAdapter.UpdateCommand = New SqlCommand(strImp, _importConnection)
        strDatos = strImp
        Actualiza_datos2()

        strImp = "UPDATE PdvTpo SET PdvTpo_Let = " & PreparaStr(14) & " WHERE PdvTpo_Cve = " & PreparaStr(5)
        _importAdapter.UpdateCommand = New SqlCommand(strImp, _importConnection)
        strDatos = strImp
        Actualiza_datos2()
    End Sub
    Private Sub Leer_TablaVersion()
        Try
            _pdvConnection.ConnectionString = _connectionString
            _pdvConnection.Open()

            strVersion = "SELECT * FROM PdvVersion"
            cmdVersion = New SqlCommand(strVersion, _pdvConnection)
            darVersion = cmdVersion.ExecuteReader

            If darVersion.HasRows() Then
                If darVersion.Read Then
                    bolError = False
                    ' A DBNull or non-string first column throws here and ends up as bolError =
                    ' True.
                    strVector = darVersion.GetString(0).Trim
                End If
            Else
                bolError = True
            End If
        Catch ex As Exception
            bolError = True
        Finally
            cmdVersion.Dispose()
            _pdvConnection.Close()
            _pdvConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Whatever strVersion holds is executed, so the caller must set it to the update statement
    ''' first. After Leer_TablaVersion it still holds the SELECT.
    ''' </summary>
    Private Sub Actualiza_BDPdv()
        Try
            _pdvConnection.ConnectionString = _connectionString
            _pdvConnection.Open()
            cmdVersion = New SqlCommand(strVersion, _pdvConnection)

            dapVersion.InsertCommand = New SqlCommand(strVersion, _pdvConnection)

            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            _pdvConnection.Close()
            _pdvConnection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Any failure is swallowed. It leaves _importDataView empty, so the caller's loop does not
    ''' run on the rows of an earlier call.
    ''' </summary>
    Private Sub Leer_imp()
        Try
            _importConnection.ConnectionString = _connectionString
            _importConnection.Open()

            strImp = "SELECT * FROM vwImp "
            _importAdapter.SelectCommand = New SqlCommand(strImp, _importConnection)

            _importDataSet = New DataSet
            _importAdapter.Fill(_importDataSet, "tabImp")
            _importTable = _importDataSet.Tables("tabImp")

            If Not (_importDataSet Is Nothing) Then
                _importDataView = New DataView
                _importDataView = _importDataSet.Tables("tabImp").DefaultView
            End If
        Catch ex As Exception
            _importDataView = New DataView
        Finally
            _importAdapter.Dispose()
            _importDataSet.Dispose()
            _importConnection.Close()
            _importConnection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Exceptions are swallowed, so the caller cannot tell whether the statement succeeded.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, _pdvConnection)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception

        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted literal NULL. Otherwise single quotes
    ''' are doubled, the value is trimmed and then wrapped in quotes, so " O'Neil " gives 'O''Neil'.
    ''' A Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
End Class
