Namespace Estructuras
''' <summary>
''' Plain holder with no base class and no change notification; all four properties are String, so
''' PUNTOS is text that needs parsing before arithmetic, and FLAG_NO_AVISAR is Nothing until set.
''' </summary>
Public Class clsZES_INFOBONO

    Private _PROMO As String
    Public Property PROMO() As String
        Get
            Return _PROMO
        End Get
        Set(ByVal value As String)
            _PROMO = value
        End Set
    End Property
    ''' <summary>
    ''' PROMO_DESC is stored independently of PROMO; nothing here keeps the description in step with
    ''' the code.
    ''' </summary>
    Private _PROMO_DESC As String
    Public Property PROMO_DESC() As String
        Get
            Return _PROMO_DESC
        End Get
        Set(ByVal value As String)
            _PROMO_DESC = value
        End Set
    End Property
    Private _FLAG_NO_AVISAR As String
    Public Property FLAG_NO_AVISAR() As String
        Get
            Return _FLAG_NO_AVISAR
        End Get
        Set(ByVal value As String)
            _FLAG_NO_AVISAR = value
        End Set
    End Property
    Private _PUNTOS As String
    Public Property PUNTOS() As String
        Get
            Return _PUNTOS
        End Get
        Set(ByVal value As String)
            _PUNTOS = value
        End Set
    End Property

End Class
End Namespace
