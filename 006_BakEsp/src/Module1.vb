''' <summary>
''' Values from the parameter row, shared by the form's backup steps.
''' </summary>
Module Module1

    Public modAno As String
    Public modstrBDPdv2 As String
    Public modstrcnnBDPdv2 As String
    Public mdatFecVta As DateTime
    Public mSvrBak As String
    Public mVecPdv As String

End Module
