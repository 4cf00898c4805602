' Plain holder for a product record: numeric ids, a code, a name, a sale price, and the brand and
' service it belongs to. Every property simply reads or writes its private field, with no
' validation or change notification.
Namespace dll_selnetra
Public Class TAireProducto
    ''' <summary>
    ''' Integer ids default to 0, so an unset id cannot be told apart from an id of 0.
    ''' </summary>
    Private _id As Integer
    Public Property Id() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Private _codigo As String
    Public Property Codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal Value As String)
            _codigo = Value
        End Set
    End Property

    Private _nombre As String
    Public Property Nombre() As String
        Get
            Return _nombre
        End Get
        Set(ByVal Value As String)
            _nombre = Value
        End Set
    End Property

    Private _precioVenta As Decimal
    Public Property PrecioVenta() As Decimal
        Get
            Return _precioVenta
        End Get
        Set(ByVal Value As Decimal)
            _precioVenta = Value
        End Set
    End Property

    ''' <summary>
    ''' The brand is kept both as an id and as a name. Nothing here keeps the two in agreement, so
    ''' whoever fills one must also fill the other.
    ''' </summary>
    Private _idMarcaTelefonica As Integer
    Public Property IdMarcaTelefonica() As Integer
        Get
            Return _idMarcaTelefonica
        End Get
        Set(ByVal Value As Integer)
            _idMarcaTelefonica = Value
        End Set
    End Property

    Private _marcaTelefonica As String
    Public Property MarcaTelefonica() As String
        Get
            Return _marcaTelefonica
        End Get
        Set(ByVal Value As String)
            _marcaTelefonica = Value
        End Set
    End Property

    Private _idServicio As Integer
    Public Property IdServicio() As Integer
        Get
            Return _idServicio
        End Get
        Set(ByVal Value As Integer)
            _idServicio = Value
        End Set
    End Property
End Class
End Namespace
