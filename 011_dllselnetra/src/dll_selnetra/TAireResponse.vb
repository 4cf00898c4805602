' Plain holder for a transaction outcome: a success flag, a title, a confirmation, a description,
' a numeric authorisation, and the request and response XML text. Properties only read or write
' their private fields.
Namespace dll_selnetra
Public Class TAireResponse
    Private _resultado As Boolean
    Public Property Resultado() As Boolean
        Get
            Return _resultado
        End Get
        Set(ByVal Value As Boolean)
            _resultado = Value
        End Set
    End Property

    Private _titulo As String
    Public Property Titulo() As String
        Get
            Return _titulo
        End Get
        Set(ByVal Value As String)
            _titulo = Value
        End Set
    End Property

    Private _confirmacion As String
    Public Property Confirmacion() As String
        Get
            Return _confirmacion
        End Get
        Set(ByVal Value As String)
            _confirmacion = Value
        End Set
    End Property

    Private _descripcion As String
    Public Property Descripcion() As String
        Get
            Return _descripcion
        End Get
        Set(ByVal Value As String)
            _descripcion = Value
        End Set
    End Property

    ''' <summary>
    ''' Autorizacion is an Integer here but a String in TAireRespuesta, so copying between the two
    ''' types needs a conversion.
    ''' </summary>
    Private _autorizacion As Integer
    Public Property Autorizacion() As Integer
        Get
            Return _autorizacion
        End Get
        Set(ByVal Value As Integer)
            _autorizacion = Value
        End Set
    End Property

    ''' <summary>
    ''' RequestXml and ResponseXml hold XML strings exactly as given, without parsing them.
    ''' </summary>
    Private _requestXML As String
    Public Property RequestXml() As String
        Get
            Return _requestXML
        End Get
        Set(ByVal Value As String)
            _requestXML = Value
        End Set
    End Property

    Private _responseXML As String
    Public Property ResponseXml() As String
        Get
            Return _responseXML
        End Get
        Set(ByVal Value As String)
            _responseXML = Value
        End Set
    End Property
End Class
End Namespace
