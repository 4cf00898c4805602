' Plain holder for an endpoint record: two Integer properties that default to 0, and a URL string
' that stays Nothing until set.
Namespace dll_selnetra
Public Class TAireEndpoint
    Private _id As Integer
    Public Property Id() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    ''' <summary>
    ''' Produccion is an Integer, not a Boolean, so any numeric value is kept as given.
    ''' </summary>
    Private _produccion As Integer
    Public Property Produccion() As Integer
        Get
            Return _produccion
        End Get
        Set(ByVal Value As Integer)
            _produccion = Value
        End Set
    End Property

    Private _url As String
    Public Property Url() As String
        Get
            Return _url
        End Get
        Set(ByVal Value As String)
            _url = Value
        End Set
    End Property
End Class
End Namespace
