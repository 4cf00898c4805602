''' <summary>
''' Shared settings for the point-of-sale screens: screen-mode flag, target form size, grid
''' reference, SQL connection details.
''' </summary>
Module Module1
    Public mRes As Integer

    Public mGrdView As DataGridView
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public modstrBDPdv As String
    Public modstrcnnBDPdv As String
    Public modSvrSql As String
    Public modPswSql As String = "<sql-password>"

End Module
