' Written for 008: the library dllActualizaBDCxc (the receivables database's updater, like 010's
' AutVerPdv for BDPdv) is in no part. frmPos_MenuPrincipal calls AutVerCxc(connection string) after its
' BDCxc connection test and keeps the result in bolError. This checks that the receivables database
' answers; True means an error.
Namespace Global.dllActualizaBDCxc

    Public Class claActBDCxc

        Public Function AutVerCxc(ByVal modstrcnnBDCxcIn As String) As Boolean
            Try
                Using cnn As New SqlConnection(modstrcnnBDCxcIn)
                    cnn.Open()
                    Using cmd As New SqlCommand("SELECT 1", cnn)
                        cmd.ExecuteScalar()
                    End Using
                End Using
                Return False
            Catch ex As Exception
                Return True
            End Try
        End Function

    End Class

End Namespace
