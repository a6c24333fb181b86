Namespace Estructuras
''' <summary>
''' Wraps a single String, LENTE, with no validation and no change notification.
''' </summary>
Public Class clsZES_APLT_TLDROS

    Private _LENTE As String
    Public Property LENTE() As String
        Get
            Return _LENTE
        End Get
        Set(ByVal value As String)
            _LENTE = value
        End Set
    End Property

End Class
End Namespace
