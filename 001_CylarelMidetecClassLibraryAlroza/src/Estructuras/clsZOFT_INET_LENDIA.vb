Namespace Estructuras
''' <summary>
''' Holder for six String values, each with its own private field and a getter and setter that pass
''' the value through. No constructor assigns them, so each reads back as Nothing until a caller
''' sets it. Nothing is validated, trimmed or converted on the way in or out.
''' </summary>
Public Class clsZOFT_INET_LENDIA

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
    Private _JER_EDI_NET As String
    Public Property JER_EDI_NET() As String
        Get
            Return _JER_EDI_NET
        End Get
        Set(ByVal value As String)
            _JER_EDI_NET = value
        End Set
    End Property
    Private _SERVICIO As String
    Public Property SERVICIO() As String
        Get
            Return _SERVICIO
        End Get
        Set(ByVal value As String)
            _SERVICIO = value
        End Set
    End Property
    ''' <summary>
    ''' DIAMETRO is kept as text, so any numeric comparison or sorting has to parse it first. An
    ''' unassigned value reads back as Nothing, not as an empty string.
    ''' </summary>
    Private _DIAMETRO As String
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
        End Set
    End Property

End Class
End Namespace
