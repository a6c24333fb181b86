Namespace Estructuras
''' <summary>
''' Carries the same six String properties as clsZOFT_INET_LENDIA, in the same order, plus eight
''' more String values. The two classes share no base type or interface. Code that copies one into
''' the other must therefore assign each of the six shared properties by name.
''' </summary>
Public Class clsZOFT_INET_LENGRA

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
    Private _DIAMETRO As String
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
        End Set
    End Property
    ''' <summary>
    ''' The ESF and CIL properties are not numbered in parallel. There are ESF1 to ESF4, but only
    ''' CIL1 and CIL3. Code that builds property names from an index must skip the numbers that have
    ''' no matching member.
    ''' </summary>
    Private _ESF1 As String
    Public Property ESF1() As String
        Get
            Return _ESF1
        End Get
        Set(ByVal value As String)
            _ESF1 = value
        End Set
    End Property
    ''' <summary>
    ''' Like the ESF values, CIL1 is a plain String. A sign or decimal separator is stored exactly
    ''' as supplied, so callers that compare it numerically must parse it in a known culture.
    ''' </summary>
    Private _CIL1 As String
    Public Property CIL1() As String
        Get
            Return _CIL1
        End Get
        Set(ByVal value As String)
            _CIL1 = value
        End Set
    End Property
    Private _ESF2 As String
    Public Property ESF2() As String
        Get
            Return _ESF2
        End Get
        Set(ByVal value As String)
            _ESF2 = value
        End Set
    End Property
    Private _ESF3 As String
    Public Property ESF3() As String
        Get
            Return _ESF3
        End Get
        Set(ByVal value As String)
            _ESF3 = value
        End Set
    End Property
    Private _CIL3 As String
    Public Property CIL3() As String
        Get
            Return _CIL3
        End Get
        Set(ByVal value As String)
            _CIL3 = value
        End Set
    End Property
    Private _ESF4 As String
    Public Property ESF4() As String
        Get
            Return _ESF4
        End Get
        Set(ByVal value As String)
            _ESF4 = value
        End Set
    End Property
    ''' <summary>
    ''' ADICION_MIN and ADICION_MAX are independent strings. Neither setter checks that the minimum
    ''' is below the maximum or that either value parses as a number, so any range test is left to
    ''' the reader of the object.
    ''' </summary>
    Private _ADICION_MIN As String
    Public Property ADICION_MIN() As String
        Get
            Return _ADICION_MIN
        End Get
        Set(ByVal value As String)
            _ADICION_MIN = value
        End Set
    End Property
    Private _ADICION_MAX As String
    Public Property ADICION_MAX() As String
        Get
            Return _ADICION_MAX
        End Get
        Set(ByVal value As String)
            _ADICION_MAX = value
        End Set
    End Property

End Class
End Namespace
