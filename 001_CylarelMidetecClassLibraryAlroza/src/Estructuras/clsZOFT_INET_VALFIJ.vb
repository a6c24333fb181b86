Namespace Estructuras
''' <summary>
''' Holds seven String properties and has no numeric member. PARAM, ORDEN_PARAM and NOM_PARAM match
''' clsZOFT_INET_SPLDAT in both name and type. Objects of the two classes can be linked on those
''' strings without conversion.
''' </summary>
Public Class clsZOFT_INET_VALFIJ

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
    Private _PARAM As String
    Public Property PARAM() As String
        Get
            Return _PARAM
        End Get
        Set(ByVal value As String)
            _PARAM = value
        End Set
    End Property
    ''' <summary>
    ''' ORDEN_PARAM is text here, as in clsZOFT_INET_SPLDAT. Ordering by it is therefore textual
    ''' unless parsed, so "10" precedes "9" in an ordinal sort.
    ''' </summary>
    Private _ORDEN_PARAM As String
    Public Property ORDEN_PARAM() As String
        Get
            Return _ORDEN_PARAM
        End Get
        Set(ByVal value As String)
            _ORDEN_PARAM = value
        End Set
    End Property
    ''' <summary>
    ''' VALOR_PARAM is stored exactly as given. Nothing ties it to the bounds or default held by
    ''' clsZOFT_INET_SPLDAT.
    ''' </summary>
    Private _VALOR_PARAM As String
    Public Property VALOR_PARAM() As String
        Get
            Return _VALOR_PARAM
        End Get
        Set(ByVal value As String)
            _VALOR_PARAM = value
        End Set
    End Property
    Private _NOM_PARAM As String
    Public Property NOM_PARAM() As String
        Get
            Return _NOM_PARAM
        End Get
        Set(ByVal value As String)
            _NOM_PARAM = value
        End Set
    End Property

End Class
End Namespace
