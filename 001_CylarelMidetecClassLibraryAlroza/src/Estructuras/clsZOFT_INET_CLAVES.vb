Namespace Estructuras
''' <summary>
''' Plain holder of seven values with no change notification. MANDT, VKORG and VTWEG also appear as
''' strings in clsZOFT_INET_LENDAT, but the two classes share no base type, and nothing here keeps
''' their values linked.
''' </summary>
Public Class clsZOFT_INET_CLAVES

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
    Private _CLASE_CARACT As String
    Public Property CLASE_CARACT() As String
        Get
            Return _CLASE_CARACT
        End Get
        Set(ByVal value As String)
            _CLASE_CARACT = value
        End Set
    End Property
    Private _CARACTERISTICA As String
    Public Property CARACTERISTICA() As String
        Get
            Return _CARACTERISTICA
        End Get
        Set(ByVal value As String)
            _CARACTERISTICA = value
        End Set
    End Property
    Private _DESC_CARACT As String
    Public Property DESC_CARACT() As String
        Get
            Return _DESC_CARACT
        End Get
        Set(ByVal value As String)
            _DESC_CARACT = value
        End Set
    End Property
    ''' <summary>
    ''' ORDEN is a Long here, whereas clsZNOTICIAS.ORDEN is an Integer. Converting this value to
    ''' Integer is narrowing, so any value above 2147483647 throws an OverflowException when
    ''' converted.
    ''' </summary>
    Private _ORDEN As Long
    Public Property ORDEN() As Long
        Get
            Return _ORDEN
        End Get
        Set(ByVal value As Long)
            _ORDEN = value
        End Set
    End Property

End Class
End Namespace
