Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Inherits Bindable, yet none of its setters calls OnPropertyChanged. A view bound to one of these
''' properties shows a new value only when it reads the property again. Each setter stores the value
''' exactly as given.
''' </summary>
Public Class clsDevolucion
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property
    Private _NUMPEDIDO As String
    Public Property NUMPEDIDO() As String
        Get
            Return _NUMPEDIDO
        End Get
        Set(ByVal value As String)
            _NUMPEDIDO = value
        End Set
    End Property
    Private _LENTES As String
    Public Property LENTES() As String
        Get
            Return _LENTES
        End Get
        Set(ByVal value As String)
            _LENTES = value
        End Set
    End Property
    Private _MOTIVO As String
    Public Property MOTIVO() As String
        Get
            Return _MOTIVO
        End Get
        Set(ByVal value As String)
            _MOTIVO = value
        End Set
    End Property
    Private _OBSERVACIONES As String
    Public Property OBSERVACIONES() As String
        Get
            Return _OBSERVACIONES
        End Get
        Set(ByVal value As String)
            _OBSERVACIONES = value
        End Set
    End Property
    ''' <summary>
    ''' Unset, this Date holds midnight of 1 January of year 1, the type's default, not Nothing.
    ''' </summary>
    Private _FECHACLIENTE As Date
    Public Property FECHACLIENTE() As Date
        Get
            Return _FECHACLIENTE
        End Get
        Set(ByVal value As Date)
            _FECHACLIENTE = value
        End Set
    End Property
    Private _PEDIRRECOGIDA As Boolean
    Public Property PEDIRRECOGIDA() As Boolean
        Get
            Return _PEDIRRECOGIDA
        End Get
        Set(ByVal value As Boolean)
            _PEDIRRECOGIDA = value
        End Set
    End Property
    ''' <summary>
    ''' OFERTADEVOLUCION and the other String members start as Nothing rather than an empty string,
    ''' so code that tests them has to allow for both.
    ''' </summary>
    Private _OFERTADEVOLUCION As String
    Public Property OFERTADEVOLUCION() As String
        Get
            Return _OFERTADEVOLUCION
        End Get
        Set(ByVal value As String)
            _OFERTADEVOLUCION = value
        End Set
    End Property
    ''' <summary>
    ''' MENSAJEERROR is ordinary data here: setting it raises nothing and changes no other member.
    ''' </summary>
    Private _MENSAJEERROR As String
    Public Property MENSAJEERROR() As String
        Get
            Return _MENSAJEERROR
        End Get
        Set(ByVal value As String)
            _MENSAJEERROR = value
        End Set
    End Property

End Class
End Namespace
