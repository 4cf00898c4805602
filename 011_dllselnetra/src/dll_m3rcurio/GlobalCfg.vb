' 008 names dll_m3rcurio.GlobalCfg and dll_m3rcurio.TAireRespuesta; 011 declares them in dll_selnetra.
' These two names reach the same classes: shared members and every property are the base's.
Namespace dll_m3rcurio
Public Class GlobalCfg : Inherits dll_selnetra.GlobalCfg : End Class
Public Class TAireRespuesta : Inherits dll_selnetra.TAireRespuesta : End Class
End Namespace
