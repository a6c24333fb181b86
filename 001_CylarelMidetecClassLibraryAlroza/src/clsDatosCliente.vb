''' <summary>
''' Holds a set of text values, a byte array in AVATAR, an integer in iRetorno and two nested
''' clsComercial objects. No setter validates its value or raises a change notice. SU_COMERCIAL and
''' SU_GESTOR start as new, empty clsComercial instances, so callers can fill their fields without
''' creating them first. Every other property starts at its type's default.
''' </summary>
Public Class clsDatosCliente

    ''' <summary>
    ''' AVATAR stores and returns the array reference itself. A caller changing bytes in the
    ''' returned array changes the bytes this object holds. It is Nothing until assigned.
    ''' </summary>
    Private _AVATAR As Byte()
    Public Property AVATAR() As Byte()
        Get
            Return _AVATAR
        End Get
        Set(ByVal value As Byte())
            _AVATAR = value
        End Set
    End Property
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
    Private _JERARQUIA_L As String
    Public Property JERARQUIA_L() As String
        Get
            Return _JERARQUIA_L
        End Get
        Set(ByVal value As String)
            _JERARQUIA_L = value
        End Set
    End Property
    Private _ORGANIZACION_VENTAS As String
    Public Property ORGANIZACION_VENTAS() As String
        Get
            Return _ORGANIZACION_VENTAS
        End Get
        Set(ByVal value As String)
            _ORGANIZACION_VENTAS = value
        End Set
    End Property
    Private _CANAL_DISTRIBUCION As String
    Public Property CANAL_DISTRIBUCION() As String
        Get
            Return _CANAL_DISTRIBUCION
        End Get
        Set(ByVal value As String)
            _CANAL_DISTRIBUCION = value
        End Set
    End Property
    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
        End Set
    End Property
    Private _TIPO As String
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal value As String)
            _TIPO = value
        End Set
    End Property
    Private _sMensajeSAP As String
    Public Property sMensajeSAP() As String
        Get
            Return _sMensajeSAP
        End Get
        Set(ByVal value As String)
            _sMensajeSAP = value
        End Set
    End Property
    ''' <summary>
    ''' iRetorno starts at 0, so a fresh instance can't be told apart from one set to 0 explicitly.
    ''' </summary>
    Private _iRetorno As Integer
    Public Property iRetorno() As Integer
        Get
            Return _iRetorno
        End Get
        Set(ByVal value As Integer)
            _iRetorno = value
        End Set
    End Property
    ''' <summary>
    ''' Created together with the object, so SU_COMERCIAL.NOMBRE can be read or set at once. The
    ''' setter still accepts Nothing, and after that the same access throws NullReferenceException.
    ''' </summary>
    Private _SU_COMERCIAL As New clsComercial
    Public Property SU_COMERCIAL() As clsComercial
        Get
            Return _SU_COMERCIAL
        End Get
        Set(ByVal value As clsComercial)
            _SU_COMERCIAL = value
        End Set
    End Property
    ''' <summary>
    ''' A separate instance from SU_COMERCIAL. The two share one clsComercial only if a caller
    ''' assigns the same object to both.
    ''' </summary>
    Private _SU_GESTOR As New clsComercial
    Public Property SU_GESTOR() As clsComercial
        Get
            Return _SU_GESTOR
        End Get
        Set(ByVal value As clsComercial)
            _SU_GESTOR = value
        End Set
    End Property
    Private _PASSWORD As String
    Public Property PASSWORD() As String
        Get
            Return _PASSWORD
        End Get
        Set(ByVal value As String)
            _PASSWORD = value
        End Set
    End Property
    Private _SMAILING As String
    Public Property SMAILING() As String
        Get
            Return _SMAILING
        End Get
        Set(ByVal value As String)
            _SMAILING = value
        End Set
    End Property
    Private _EsVALTELOR As String
    Public Property EsVALTELOR() As String
        Get
            Return _EsVALTELOR
        End Get
        Set(ByVal value As String)
            _EsVALTELOR = value
        End Set
    End Property

End Class
