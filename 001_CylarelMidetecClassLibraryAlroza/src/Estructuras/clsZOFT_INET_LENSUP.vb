Namespace Estructuras
''' <summary>
''' Holds six String values with pass-through accessors. At the second and third positions it uses
''' ORGANIZACION and CANAL, where clsZOFT_INET_LENDIA and clsZOFT_INET_LENGRA use VKORG and VTWEG.
''' Mapping code between these classes therefore cannot match those properties by name.
''' </summary>
Public Class clsZOFT_INET_LENSUP

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
        End Set
    End Property
    Private _ORGANIZACION As String
    Public Property ORGANIZACION() As String
        Get
            Return _ORGANIZACION
        End Get
        Set(ByVal value As String)
            _ORGANIZACION = value
        End Set
    End Property
    Private _CANAL As String
    Public Property CANAL() As String
        Get
            Return _CANAL
        End Get
        Set(ByVal value As String)
            _CANAL = value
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
    ''' SUPLEMENTO is stored verbatim. An unassigned instance returns Nothing, so callers that
    ''' concatenate or compare it should allow for that.
    ''' </summary>
    Private _SUPLEMENTO As String
    Public Property SUPLEMENTO() As String
        Get
            Return _SUPLEMENTO
        End Get
        Set(ByVal value As String)
            _SUPLEMENTO = value
        End Set
    End Property

End Class
End Namespace
