Namespace Estructuras
''' <summary>
''' Two text values held exactly as given. Both start as Nothing, and setting them raises no
''' notification, so views bound to them won't refresh.
''' </summary>
Public Class clsZUNL_INET_GARANT

    Private _clvgar As String
    Public Property clvgar() As String
        Get
            Return _clvgar
        End Get
        Set(ByVal value As String)
            _clvgar = value
        End Set
    End Property
    Private _perprod As String
    Public Property perprod() As String
        Get
            Return _perprod
        End Get
        Set(ByVal value As String)
            _perprod = value
        End Set
    End Property

End Class
End Namespace
