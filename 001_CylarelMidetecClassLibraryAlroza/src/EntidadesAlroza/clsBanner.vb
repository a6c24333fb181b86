Namespace EntidadesAlroza
''' <summary>
''' Holds one banner or news entry. It inherits Bindable, so each setter stores the value first and
''' only then raises PropertyChanged, which lets a handler that reads the property back see the new
''' value.
''' </summary>
Public Class clsBanner
    Inherits Bindable

    Private _DESCRIP As String
    Public Property DESCRIP() As String
        Get
            Return _DESCRIP
        End Get
        Set(ByVal value As String)
            _DESCRIP = value
            ' Raised on every assignment, even when the new value equals the old one, since the
            ' setter does not compare them.
            OnPropertyChanged("DESCRIP")
        End Set
    End Property
    Private _TIPO As String
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal value As String)
            _TIPO = value
            OnPropertyChanged("TIPO")
        End Set
    End Property
    ''' <summary>
    ''' ORDEN is a String, so sorting on it compares text: "10" comes before "9" unless the values
    ''' are padded to equal length.
    ''' </summary>
    Private _ORDEN As String
    Public Property ORDEN() As String
        Get
            Return _ORDEN
        End Get
        Set(ByVal value As String)
            _ORDEN = value
            OnPropertyChanged("ORDEN")
        End Set
    End Property
    ''' <summary>
    ''' EMERGENTE is stored as given; nothing here limits it to a fixed set of values.
    ''' </summary>
    Private _EMERGENTE As String
    Public Property EMERGENTE() As String
        Get
            Return _EMERGENTE
        End Get
        Set(ByVal value As String)
            _EMERGENTE = value
            OnPropertyChanged("EMERGENTE")
        End Set
    End Property
    Private _TEXTO_NEWS As String
    Public Property TEXTO_NEWS() As String
        Get
            Return _TEXTO_NEWS
        End Get
        Set(ByVal value As String)
            _TEXTO_NEWS = value
            OnPropertyChanged("TEXTO_NEWS")
        End Set
    End Property
    Private _NOM_NEWS As String
    Public Property NOM_NEWS() As String
        Get
            Return _NOM_NEWS
        End Get
        Set(ByVal value As String)
            _NOM_NEWS = value
            OnPropertyChanged("NOM_NEWS")
        End Set
    End Property
    Private _LINKPROMO As String
    Public Property LINKPROMO() As String
        Get
            Return _LINKPROMO
        End Get
        Set(ByVal value As String)
            _LINKPROMO = value
            OnPropertyChanged("LINKPROMO")
        End Set
    End Property

End Class
End Namespace
