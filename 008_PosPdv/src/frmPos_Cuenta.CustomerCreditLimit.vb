' Works out whether the current customer may buy on credit and which limit applies, and separately
' sets an employee's status. Verificar_SaldoCliente calls Leer_Cliente only when mCli is not
' empty. Leer_Cliente fills shared fields from the PdvCli row keyed by mCli, and
' Verificar_SaldoCliente then reads them to set mCre, mMaxCre and mintMc. ActivarInactivar_Emp
' builds an UPDATE statement from strAct and mEmp, then calls Actualiza_datos.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form


    Private Sub Verificar_SaldoCliente()
        If mCli = "" Then
            mCre = 0
            mMaxCre = 0
            mintMc = 1
        Else
            mCre = 1
            Leer_Cliente()
            ' A positive decMaxCreDia takes priority over decMaxCreMes. Example: decMaxCreDia 0
            ' and decMaxCreMes 5000 give mMaxCre 5000 and mintMc 2. With both at 0, mMaxCre is 0
            ' and mintMc is 1.
            If decMaxCreDia > 0 Then
                mMaxCre = decMaxCreDia
                mintMc = 1
            Else
                If decMaxCreMes > 0 Then
                    mMaxCre = decMaxCreMes
                    mintMc = 2
                Else
                    mMaxCre = 0
                    mintMc = 1
                End If
            End If
        End If
    End Sub

    Private Sub Leer_Cliente()
        Try
            ' These values are reset first, so a missing row or a failed query leaves zero limits,
            ' an empty name and bolExiste False.
            bolExiste = False
            decMaxCreDia = 0
            decMaxCreMes = 0
            decMaxCreAno = 0
            mNomCli = ""
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * " & "FROM PdvCli " & "WHERE PdvCli_Cve = @Cve"
            cmdCli = New System.Data.SqlClient.SqlCommand(strCli, cnnBDCli)
            cmdCli.Parameters.AddWithValue("@Cve", mCli)
            dapCli.SelectCommand = New System.Data.SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", mCli)
            darCli = cmdCli.ExecuteReader()
            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        mNomCli = darCli.GetString(1).Trim()
                    Catch ex As Exception
                        mNomCli = ""
                    End Try
                    Try
                        ' Columns are read by position: 1 for the name, and 16, 17 and 18 for the
                        ' three limits. Each read falls back to its own default on failure.
                        decMaxCreDia = darCli.GetDecimal(16)
                    Catch ex As Exception
                        decMaxCreDia = 0
                    End Try
                    Try
                        decMaxCreMes = darCli.GetDecimal(17)
                    Catch ex As Exception
                        decMaxCreMes = 0
                    End Try
                    Try
                        decMaxCreAno = darCli.GetDecimal(18)
                    Catch ex As Exception
                        decMaxCreAno = 0
                    End Try
                    bolExiste = True
                End If
            End If
        Catch exc As Exception
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub ActivarInactivar_Emp()
        strPdv = "UPDATE PdvEmp " & "SET PdvEmp_Sta = " & PreparaStr(strAct) & " " & "WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
        dapPdv.UpdateCommand = New System.Data.SqlClient.SqlCommand(strPdv, cnnBDPdv)
        ' The same statement text is copied to strDatos before Actualiza_datos runs.
        strDatos = strPdv
        Actualiza_datos()
    End Sub

End Class
