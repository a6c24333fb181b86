Namespace Estructuras
''' <summary>
''' Holds 11 String properties with pass-through accessors. It keys on VKORG and VTWEG, while
''' clsZOFT_INET_LENTRA uses ORGANIZACION and CANAL. Both classes name TRATAM1, TRATAM2, COLORACION,
''' COLOR and TONO identically, so those five can be matched by name.
''' </summary>
Public Class clsZOFT_INET_TRACAB

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
        End Set
    End Property
    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
        End Set
    End Property
    Private _TRATAM1 As String
    Public Property TRATAM1() As String
        Get
            Return _TRATAM1
        End Get
        Set(ByVal value As String)
            _TRATAM1 = value
        End Set
    End Property
    Private _TRATAM2 As String
    Public Property TRATAM2() As String
        Get
            Return _TRATAM2
        End Get
        Set(ByVal value As String)
            _TRATAM2 = value
        End Set
    End Property
    Private _COLORACION As String
    Public Property COLORACION() As String
        Get
            Return _COLORACION
        End Get
        Set(ByVal value As String)
            _COLORACION = value
        End Set
    End Property
    Private _COLOR As String
    Public Property COLOR() As String
        Get
            Return _COLOR
        End Get
        Set(ByVal value As String)
            _COLOR = value
        End Set
    End Property
    Private _TONO As String
    Public Property TONO() As String
        Get
            Return _TONO
        End Get
        Set(ByVal value As String)
            _TONO = value
        End Set
    End Property
    Private _JER_EDI_NET As String
    Public Property JER_EDI_NET() As String
        Get
            Return _JER_EDI_NET
        End Get
        Set(ByVal value As String)
            _JER_EDI_NET = value
        End Set
    End Property
    ''' <summary>
    ''' ZEJE_OBLIG and ZFLAG_MB have the same names and String type as in clsZOFT_INET_SPLCAB. Any
    ''' comparison between the two classes is a plain string comparison.
    ''' </summary>
    Private _ZEJE_OBLIG As String
    Public Property ZEJE_OBLIG() As String
        Get
            Return _ZEJE_OBLIG
        End Get
        Set(ByVal value As String)
            _ZEJE_OBLIG = value
        End Set
    End Property
    Private _ZFLAG_MB As String
    Public Property ZFLAG_MB() As String
        Get
            Return _ZFLAG_MB
        End Get
        Set(ByVal value As String)
            _ZFLAG_MB = value
        End Set
    End Property

End Class
End Namespace
