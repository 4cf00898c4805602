' Loads the current company's row from PdvEmp and the general data row from PdvDat into the form's
' shared fields. Both methods use the same shared connection, command, adapter and reader fields,
' read at most one row by column position, and close those objects in Finally. bolExiste starts
' False and becomes True only after every column of a found row has been copied. Each column has
' its own Try, so a null or mistyped column gets a default and the rest are still read.
Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports CrystalDecisions.Shared

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every shared value set before the query is back to its default if the company row is missing
    ''' or the read fails. mStaEmp, mVecEmp, mTur, mMailEmp, mMaxEfe, mEfeCaj, mVecEmpPos and
    ''' mintMaxCta are not reset, so in those cases they keep any earlier value. A failed read is
    ''' shown in a message box, and the caller then goes on as for a missing row.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            mNomEmpL = ""
            mNomEmpC = ""
            mAut = "0"
            mPswEmp = ""
            mUltCta = 0
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' The company key in mEmp is joined into the SQL text through PreparaStr.
            strPdv = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            ' Only the first row is read, even if the key matched more than one.
            If darPdv.HasRows = True Then
                If darPdv.Read() = True Then
                    Try
                        ' GetString throws on DBNull or a non-string column, and the inner catch
                        ' turns that into the default instead of ending the whole read.
                        mNomEmpL = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmpL = ""
                    End Try
                    Try
                        mNomEmpC = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mNomEmpC = ""
                    End Try
                    Try
                        mStaEmp = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        mStaEmp = "0"
                    End Try
                    Try
                        mAut = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mAut = ""
                    End Try
                    Try
                        mVecEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        ' The fallback is 200 "0" flags, so the position checks below find "0"
                        ' rather than reading past the end.
                        mVecEmp = StrDup(200, "0")
                    End Try
                    ' Mid$ reads return "" when mVecPos is shorter than 83, so no flag is set
                    ' then. Example: if position 83 of mVecPos is "1", character 65 of mVecEmp is
                    ' overwritten with "1" and the length stays the same.
                    If Mid$(mVecPos, 83, 1) = "1" Then
                        Mid$(mVecEmp, 65, 1) = "1"
                    End If
                    ' This runs after the step above, so it sees that change. When flag 67 of
                    ' mVecEmp is "1", flags 17 and 37 of the terminal vector mVecPos are turned
                    ' off.
                    If Mid$(mVecEmp, 67, 1) = "1" Then
                        Mid$(mVecPos, 17, 1) = "0"
                        Mid$(mVecPos, 37, 1) = "0"
                    End If
                    Try
                        mPswEmp = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        mPswEmp = ""
                    End Try
                    Try
                        ' GetInt32 needs an int column; null or any other type gives 0.
                        mUltCta = darPdv.GetInt32(7)
                    Catch ex As Exception
                        mUltCta = 0
                    End Try
                    Try
                        mTur = darPdv.GetString(8).Trim
                    Catch ex As Exception
                        mTur = "0"
                    End Try
                    Try
                        mMailEmp = darPdv.GetString(9).Trim
                    Catch ex As Exception
                        mMailEmp = ""
                    End Try
                    Try
                        mMaxEfe = darPdv.GetDecimal(10)
                    Catch ex As Exception
                        mMaxEfe = 0
                    End Try
                    Try
                        mEfeCaj = darPdv.GetDecimal(11)
                    Catch ex As Exception
                        mEfeCaj = 0
                    End Try
                    Try
                        mVecEmpPos = darPdv.GetString(12).Trim
                    Catch ex As Exception
                        mVecEmpPos = StrDup(100, "0")
                    End Try
                    Try
                        mintMaxCta = darPdv.GetInt32(13)
                    Catch ex As Exception
                        mintMaxCta = 0
                    End Try
                    ' Reached only when a row was read, after all fourteen columns have been
                    ' handled.
                    bolExiste = True
                End If
            End If
            ' Exit Sub still runs the Finally block, which releases the objects.
            Exit Sub
        Catch ex As Exception
            ' The fields keep the values from the reset above, and bolExiste stays False.
            MsgBox(ex.Message)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            ' The reader is closed before the connection it belongs to.
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the single general data row with the fixed key "0001" in the same way as Leer_Emp. All
    ''' six outputs are cleared first, so a missing row or a failed read leaves them empty and
    ''' bolExiste False.
    ''' </summary>
    Private Sub Leer_DatGrl()
        Try
            mNomEmp = ""
            mDomEmp = ""
            mColEmp = ""
            mCiuEmp = ""
            mRfcEmp = ""
            mNomEmpCom = ""
            bolExiste = False
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' The key is always "0001", so there is one shared general row rather than one per
            ' company.
            strPdv = "SELECT * FROM PdvDat WHERE PdvDat_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows = True Then
                If darPdv.Read() = True Then
                    Try
                        mNomEmp = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomEmp = ""
                    End Try
                    Try
                        mDomEmp = darPdv.GetString(2).Trim
                    Catch ex As Exception
                        mDomEmp = ""
                    End Try
                    Try
                        mColEmp = darPdv.GetString(3).Trim
                    Catch ex As Exception
                        mColEmp = ""
                    End Try
                    Try
                        mCiuEmp = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mCiuEmp = ""
                    End Try
                    Try
                        mRfcEmp = darPdv.GetString(5).Trim
                    Catch ex As Exception
                        mRfcEmp = ""
                    End Try
                    Try
                        mNomEmpCom = darPdv.GetString(6).Trim
                    Catch ex As Exception
                        mNomEmpCom = ""
                    End Try
                    ' A missing column has already fallen back to "", so a True here does not mean
                    ' that every value is filled.
                    bolExiste = True
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

End Class
