' Plain holder for four string values. Each property reads and writes its own private field with
' no checks, so unset values stay Nothing.
Namespace dll_selnetra
Public Class TAireCfg
    ''' <summary>
    ''' Every property follows this same pattern, so an added value needs only a private field and a
    ''' matching Get/Set pair.
    ''' </summary>
    Private _Pos As String
    Public Property Pos() As String
        Get
            Return _Pos
        End Get
        Set(ByVal Value As String)
            _Pos = Value
        End Set
    End Property

    Private _servicio As String
    Public Property Servicio() As String
        Get
            Return _servicio
        End Get
        Set(ByVal Value As String)
            _servicio = Value
        End Set
    End Property

    Private _usuario As String
    Public Property Usuario() As String
        Get
            Return _usuario
        End Get
        Set(ByVal Value As String)
            _usuario = Value
        End Set
    End Property

    Private _contrasena As String
    Public Property Contrasena() As String
        Get
            Return _contrasena
        End Get
        Set(ByVal Value As String)
            _contrasena = Value
        End Set
    End Property
End Class
End Namespace
