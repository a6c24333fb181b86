Namespace Estructuras
''' <summary>
''' Holds 17 properties, all String except ORDEN_LEN. Fifteen of them share both name and type with
''' clsZOFT_INET_LENTES, so values can be copied across by name without conversion, although the
''' declaration order differs. The two extra members, TRATAM_APLBLE and COLOR_APLBLE, have no
''' counterpart in that class.
''' </summary>
Public Class clsZOFT_INET_LENTRA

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
    ''' TRATAM1 and TRATAM2 are two independent strings. Nothing prevents them from holding the same
    ''' value or stops the second from being set while the first is Nothing.
    ''' </summary>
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
    Private _FOTOCROMICO As String
    Public Property FOTOCROMICO() As String
        Get
            Return _FOTOCROMICO
        End Get
        Set(ByVal value As String)
            _FOTOCROMICO = value
        End Set
    End Property
    Private _FOCO_MATERIAL As String
    Public Property FOCO_MATERIAL() As String
        Get
            Return _FOCO_MATERIAL
        End Get
        Set(ByVal value As String)
            _FOCO_MATERIAL = value
        End Set
    End Property
    Private _IND_REFR As String
    Public Property IND_REFR() As String
        Get
            Return _IND_REFR
        End Get
        Set(ByVal value As String)
            _IND_REFR = value
        End Set
    End Property
    Private _DESC_EDI_NET As String
    Public Property DESC_EDI_NET() As String
        Get
            Return _DESC_EDI_NET
        End Get
        Set(ByVal value As String)
            _DESC_EDI_NET = value
        End Set
    End Property
    ''' <summary>
    ''' TRATAM_APLBLE and COLOR_APLBLE are stored as text. Any yes/no reading of them is up to the
    ''' caller, which must compare strings.
    ''' </summary>
    Private _TRATAM_APLBLE As String
    Public Property TRATAM_APLBLE() As String
        Get
            Return _TRATAM_APLBLE
        End Get
        Set(ByVal value As String)
            _TRATAM_APLBLE = value
        End Set
    End Property
    Private _COLOR_APLBLE As String
    Public Property COLOR_APLBLE() As String
        Get
            Return _COLOR_APLBLE
        End Get
        Set(ByVal value As String)
            _COLOR_APLBLE = value
        End Set
    End Property
    ''' <summary>
    ''' ORDEN_LEN is the only value-type field here, so it defaults to 0 instead of Nothing. It is a
    ''' Long, matching clsZOFT_INET_LENTES, so copying between the two needs no cast.
    ''' </summary>
    Private _ORDEN_LEN As Long
    Public Property ORDEN_LEN() As Long
        Get
            Return _ORDEN_LEN
        End Get
        Set(ByVal value As Long)
            _ORDEN_LEN = value
        End Set
    End Property

End Class
End Namespace
