Namespace Estructuras
''' <summary>
''' Holds 11 properties, all String except TIPO_PARAM. Like clsZOFT_INET_LENDIA, it uses VKORG and
''' VTWEG rather than ORGANIZACION and CANAL. It shares MANDT, VKORG, VTWEG, SUPLEM and TIPO_PARAM,
''' with the same types, with clsZOFT_INET_SPLDAT. Matching objects of the two classes therefore
''' comes down to comparing those strings.
''' </summary>
Public Class clsZOFT_INET_SPLCAB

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
    Private _SUPLEM As String
    Public Property SUPLEM() As String
        Get
            Return _SUPLEM
        End Get
        Set(ByVal value As String)
            _SUPLEM = value
        End Set
    End Property
    Private _DESC_SUPLEM As String
    Public Property DESC_SUPLEM() As String
        Get
            Return _DESC_SUPLEM
        End Get
        Set(ByVal value As String)
            _DESC_SUPLEM = value
        End Set
    End Property
    Private _CLASE_SUPL As String
    Public Property CLASE_SUPL() As String
        Get
            Return _CLASE_SUPL
        End Get
        Set(ByVal value As String)
            _CLASE_SUPL = value
        End Set
    End Property
    ''' <summary>
    ''' TIPO_PARAM is a Long and reads 0 on a new instance. It has the same type as in
    ''' clsZOFT_INET_SPLDAT, so the two values can be compared directly without parsing.
    ''' </summary>
    Private _TIPO_PARAM As Long
    Public Property TIPO_PARAM() As Long
        Get
            Return _TIPO_PARAM
        End Get
        Set(ByVal value As Long)
            _TIPO_PARAM = value
        End Set
    End Property
    ''' <summary>
    ''' ZEJE_OBLIG, SG_EXC_ESF, ZFLAG_MB and IND_MTJ are all plain strings. Any flag meaning is
    ''' decided by string comparison in calling code, not by this class.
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
    Private _SG_EXC_ESF As String
    Public Property SG_EXC_ESF() As String
        Get
            Return _SG_EXC_ESF
        End Get
        Set(ByVal value As String)
            _SG_EXC_ESF = value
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
    Private _IND_MTJ As String
    Public Property IND_MTJ() As String
        Get
            Return _IND_MTJ
        End Get
        Set(ByVal value As String)
            _IND_MTJ = value
        End Set
    End Property

End Class
End Namespace
