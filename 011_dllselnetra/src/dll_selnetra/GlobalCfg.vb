' Shared auto-properties hold process-wide settings that every caller reads and writes in common.
' Until set, the strings are Nothing, the Decimal is 0 and the DateTime is DateTime.MinValue.
Namespace dll_selnetra
    Public Class GlobalCfg
        Public Shared Property modStrCnnBDPdv As String
        Public Shared Property modSvrSQL As String
        Public Shared Property mPos As String
        Public Shared Property mLoc As String
        Public Shared Property mdecTc As Decimal
        Public Shared Property mdatFecVta As DateTime
        Public Shared Property prodEndpoint As String
        Public Shared Property testEndpoint As String
    End Class
End Namespace
