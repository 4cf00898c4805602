' Shared module state: a settable connection string field and a read-only array of seven table
' names.
Namespace dll_m3rcurio

Module Vars
    Public mCnnBDTAire As String

    Public ReadOnly tableNames() As String = { _
   "BDTAireM3rCatSvc", _
   "BDTAireM3rCfg", _
   "BDTAireM3rCdx", _
   "BDTAireM3rCatCom", _
   "BDTAireM3rCatPro", _
   "BDTAireM3rCatMsg", _
   "BDTAireM3rCatEndPoint" _
}

End Module

End Namespace
