''' <summary>
''' Declares public module fields shared project-wide; all start empty or zero except mWidht 1024
''' and mHeight 768.
''' </summary>
Module Module1

    Public mResolucion As String
    Public mRes As Integer
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public modstrBDPdv, modstrcnnBDPdv As String
    Public modSvrSql, modPswSql, mServerPos, strSvrPos As String
    Public mCta As String
    Public mSec, mintMin1, mintMin2 As Integer

End Module
