Namespace Estructuras
''' <summary>
''' Plain container with no base class and no change notification: each setter just stores the
''' value, and every property is a String that stays Nothing until assigned.
''' </summary>
Public Class clsZES_DEST_MCIA

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property
    Private _NOMBRE As String
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal value As String)
            _NOMBRE = value
        End Set
    End Property
    Private _CIUDAD As String
    Public Property CIUDAD() As String
        Get
            Return _CIUDAD
        End Get
        Set(ByVal value As String)
            _CIUDAD = value
        End Set
    End Property
    Private _CALLE As String
    Public Property CALLE() As String
        Get
            Return _CALLE
        End Get
        Set(ByVal value As String)
            _CALLE = value
        End Set
    End Property
    Private _CPOST As String
    Public Property CPOST() As String
        Get
            Return _CPOST
        End Get
        Set(ByVal value As String)
            _CPOST = value
        End Set
    End Property
    ''' <summary>
    ''' TELF1 and EMAIL are stored exactly as given with no format check, so any validation of that
    ''' text must happen outside this object.
    ''' </summary>
    Private _TELF1 As String
    Public Property TELF1() As String
        Get
            Return _TELF1
        End Get
        Set(ByVal value As String)
            _TELF1 = value
        End Set
    End Property
    Private _EMAIL As String
    Public Property EMAIL() As String
        Get
            Return _EMAIL
        End Get
        Set(ByVal value As String)
            _EMAIL = value
        End Set
    End Property
    ''' <summary>
    ''' BUSCA_WEB is a String, not a Boolean, so whatever marks it on or off is text the caller
    ''' compares; left unset it is Nothing.
    ''' </summary>
    Private _BUSCA_WEB As String
    Public Property BUSCA_WEB() As String
        Get
            Return _BUSCA_WEB
        End Get
        Set(ByVal value As String)
            _BUSCA_WEB = value
        End Set
    End Property

End Class
End Namespace
