' The part's globals: Form1 and frmAdm_MsgConectSql use them and the part had no Module1,
' declared as the other parts' Module1 files declare the same names.
Module Module1
    Public mRes As Integer
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public modstrBDPdv As String
    Public modstrcnnBDPdv As String
    Public modSvrSql As String
    Public modPswSql As String = "<sql-password>"
    ''' <summary>The print server, the second argument.</summary>
    Public mImpSvr As String
    Public mSvr As String
    Public mPathUrl As String
    Public mPswUsr As String
    Public mPswDoc As String
    Public modAccesoAutorizado As Boolean
End Module
