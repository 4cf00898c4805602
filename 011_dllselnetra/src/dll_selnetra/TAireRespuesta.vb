' Plain holder for a transaction reply: a success flag, a title, a code, a Decimal total, a
' confirmation code, a description and an authorisation string. Each property only reads or writes
' its private field.
Namespace dll_selnetra
Public Class TAireRespuesta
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

    ''' <summary>
    ''' Codigo and CodigoConfirmacion are separate fields; setting one does not fill the other.
    ''' </summary>
    Private _codigo As String
    Public Property Codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal Value As String)
            _codigo = Value
        End Set
    End Property

    ''' <summary>
    ''' Total is Decimal for exact decimal arithmetic and reads 0 until set.
    ''' </summary>
    Private _total As Decimal
    Public Property Total() As Decimal
        Get
            Return _total
        End Get
        Set(ByVal Value As Decimal)
            _total = Value
        End Set
    End Property

    Private _codigoConfirmacion As String
    Public Property CodigoConfirmacion() As String
        Get
            Return _codigoConfirmacion
        End Get
        Set(ByVal Value As String)
            _codigoConfirmacion = Value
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
    ''' Autorizacion is a String here, unlike the Integer in TAireResponse, so leading zeros or
    ''' letters are kept.
    ''' </summary>
    Private _autorizacion As String
    Public Property Autorizacion() As String
        Get
            Return _autorizacion
        End Get
        Set(ByVal Value As String)
            _autorizacion = Value
        End Set
    End Property
End Class
End Namespace
