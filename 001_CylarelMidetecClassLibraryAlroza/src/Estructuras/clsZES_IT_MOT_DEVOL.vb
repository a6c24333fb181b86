Namespace Estructuras
''' <summary>
''' Plain data holder with no change notification: unlike the other structures here it does not
''' inherit Bindable, and its setters make no OnPropertyChanged call. Each setter only stores the
''' value.
''' </summary>
Public Class clsZES_IT_MOT_DEVOL

    ''' <summary>
    ''' String fields have no initialiser, so they start as Nothing rather than "". Callers reading
    ''' MOTIVO, BEZEI, CODCLS or the other strings before they are assigned must handle Nothing.
    ''' </summary>
    Private _MOTIVO As String
    Public Property MOTIVO() As String
        Get
            Return _MOTIVO
        End Get
        Set(ByVal value As String)
            _MOTIVO = value
        End Set
    End Property
    Private _BEZEI As String
    Public Property BEZEI() As String
        Get
            Return _BEZEI
        End Get
        Set(ByVal value As String)
            _BEZEI = value
        End Set
    End Property
    Private _CODCLS As String
    Public Property CODCLS() As String
        Get
            Return _CODCLS
        End Get
        Set(ByVal value As String)
            _CODCLS = value
        End Set
    End Property
    Private _CLVGAR As String
    Public Property CLVGAR() As String
        Get
            Return _CLVGAR
        End Get
        Set(ByVal value As String)
            _CLVGAR = value
        End Set
    End Property
    Private _TIPLEN As String
    Public Property TIPLEN() As String
        Get
            Return _TIPLEN
        End Get
        Set(ByVal value As String)
            _TIPLEN = value
        End Set
    End Property
    Private _INDCOLO As String
    Public Property INDCOLO() As String
        Get
            Return _INDCOLO
        End Get
        Set(ByVal value As String)
            _INDCOLO = value
        End Set
    End Property
    Private _INDTRAT As String
    Public Property INDTRAT() As String
        Get
            Return _INDTRAT
        End Get
        Set(ByVal value As String)
            _INDTRAT = value
        End Set
    End Property
    Private _INDMONT As String
    Public Property INDMONT() As String
        Get
            Return _INDMONT
        End Get
        Set(ByVal value As String)
            _INDMONT = value
        End Set
    End Property
    ''' <summary>
    ''' The only non-text value; it starts as False. It is stored exactly as given and has no link
    ''' to any of the string fields above.
    ''' </summary>
    Private _NecesitaObservaciones As Boolean
    Public Property NecesitaObservaciones() As Boolean
        Get
            Return _NecesitaObservaciones
        End Get
        Set(ByVal value As Boolean)
            _NecesitaObservaciones = value
        End Set
    End Property

End Class
End Namespace
