Namespace Estructuras
''' <summary>
''' Each setter writes the field and then calls OnPropertyChanged with a hand-typed name equal to
''' the property name, so renaming a property means changing that string too. All nine properties
''' are String and start as Nothing.
''' </summary>
Public Class clsZES_INET_ESPCLI
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
            OnPropertyChanged("CLIENTE")
        End Set
    End Property
    Private _BISEL As String
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            _BISEL = value
            OnPropertyChanged("BISEL")
        End Set
    End Property
    Private _CLAVE_TLDRO As String
    Public Property CLAVE_TLDRO() As String
        Get
            Return _CLAVE_TLDRO
        End Get
        Set(ByVal value As String)
            _CLAVE_TLDRO = value
            OnPropertyChanged("CLAVE_TLDRO")
        End Set
    End Property
    ''' <summary>
    ''' ESP_BORDE and ESP_TALADRO have CYLAREL_ prefixed twins further down; each of the four has
    ''' its own field and notification, so setting one side leaves the other unchanged.
    ''' </summary>
    Private _ESP_BORDE As String
    Public Property ESP_BORDE() As String
        Get
            Return _ESP_BORDE
        End Get
        Set(ByVal value As String)
            _ESP_BORDE = value
            OnPropertyChanged("ESP_BORDE")
        End Set
    End Property
    Private _ESP_TALADRO As String
    Public Property ESP_TALADRO() As String
        Get
            Return _ESP_TALADRO
        End Get
        Set(ByVal value As String)
            _ESP_TALADRO = value
            OnPropertyChanged("ESP_TALADRO")
        End Set
    End Property
    Private _CYLAREL_ESP_BORDE As String
    Public Property CYLAREL_ESP_BORDE() As String
        Get
            Return _CYLAREL_ESP_BORDE
        End Get
        Set(ByVal value As String)
            _CYLAREL_ESP_BORDE = value
            OnPropertyChanged("CYLAREL_ESP_BORDE")
        End Set
    End Property
    Private _CYLAREL_ESP_TALADRO As String
    Public Property CYLAREL_ESP_TALADRO() As String
        Get
            Return _CYLAREL_ESP_TALADRO
        End Get
        Set(ByVal value As String)
            _CYLAREL_ESP_TALADRO = value
            OnPropertyChanged("CYLAREL_ESP_TALADRO")
        End Set
    End Property
    ''' <summary>
    ''' LENTES is a single String for the whole record, not a collection; any splitting into several
    ''' values is left to callers.
    ''' </summary>
    Private _LENTES As String
    Public Property LENTES() As String
        Get
            Return _LENTES
        End Get
        Set(ByVal value As String)
            _LENTES = value
            OnPropertyChanged("LENTES")
        End Set
    End Property
    ''' <summary>
    ''' ESP_METAL, like the other ESP_ members, is kept as String, so numeric use requires a parse
    ''' that handles Nothing and text that is not a number.
    ''' </summary>
    Private _ESP_METAL As String
    Public Property ESP_METAL() As String
        Get
            Return _ESP_METAL
        End Get
        Set(ByVal value As String)
            _ESP_METAL = value
            OnPropertyChanged("ESP_METAL")
        End Set
    End Property

End Class
End Namespace
