''' <summary>
''' Wraps claseEncryptDecrypt's shared encrypt and decrypt routines with one fixed salt string, so
''' text encrypted by EncryptPassword is recovered by DecryptPassword; the inner routines return
''' Nothing on failure, and that is passed back unchanged.
''' </summary>
Public Class EncDecMD5

    Public Function EncryptPassword(ByVal Password As String) As String
        Dim st_result As String = ""
        Dim SaltValue As String = "<SALT_VALUE>"
        Try
            st_result = claseEncryptDecrypt.EncryptPasswordMD5(Password, SaltValue)
        Catch ex As Exception
            Return st_result
        End Try
        Return st_result
    End Function

    Public Function DecryptPassword(ByVal Password As String) As String
        Dim st_result As String = ""
        Dim SaltValue As String = "<SALT_VALUE>"
        Try
            st_result = claseEncryptDecrypt.DecryptPasswordMD5(Password, SaltValue)
        Catch ex As Exception
            Return st_result
        End Try
        Return st_result
    End Function

End Class
