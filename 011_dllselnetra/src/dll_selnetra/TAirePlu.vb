' Plain holder for a PLU entry with three string properties and a Decimal price. Each property
' only reads or writes its backing field.
Namespace dll_selnetra
Public Class TAirePlu
    Private _plu As String
    Public Property Plu() As String
        Get
            Return _plu
        End Get
        Set(ByVal Value As String)
            _plu = Value
        End Set
    End Property

    Private _nomL As String
    Public Property NomL() As String
        Get
            Return _nomL
        End Get
        Set(ByVal Value As String)
            _nomL = Value
        End Set
    End Property

    Private _nomC As String
    Public Property NomC() As String
        Get
            Return _nomC
        End Get
        Set(ByVal Value As String)
            _nomC = Value
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps the price exact. An unset price reads as 0, the same as a real zero price.
    ''' </summary>
    Private _precio As Decimal
    Public Property Precio() As Decimal
        Get
            Return _precio
        End Get
        Set(ByVal Value As Decimal)
            _precio = Value
        End Set
    End Property
End Class
End Namespace
