Namespace EntidadesAlroza
''' <summary>
''' Parameter holder for an invoice query. Each member is a property over a private field that
''' stores and returns the value exactly as given. There is no validation, no change notification
''' and no default, as the class inherits nothing. String members start as Nothing, so reading a
''' member that was never set gives Nothing, not an empty string.
''' </summary>
Public Class clsDatosObtenerFacturasIM

    Private _sIdioma As String
    Public Property sIdioma() As String
        Get
            Return _sIdioma
        End Get
        Set(ByVal value As String)
            _sIdioma = value
        End Set
    End Property
    ''' <summary>
    ''' Never set, a Date field holds the type's default, midnight of 1 January of year 1, rather
    ''' than Nothing. The class never compares it with dFechaFin, so whether the start comes first
    ''' is left to the caller.
    ''' </summary>
    Private _dFechaInicio As Date
    Public Property dFechaInicio() As Date
        Get
            Return _dFechaInicio
        End Get
        Set(ByVal value As Date)
            _dFechaInicio = value
        End Set
    End Property
    ''' <summary>
    ''' Same default as dFechaInicio when left unset; nothing here keeps it on or after the start
    ''' date.
    ''' </summary>
    Private _dFechaFin As Date
    Public Property dFechaFin() As Date
        Get
            Return _dFechaFin
        End Get
        Set(ByVal value As Date)
            _dFechaFin = value
        End Set
    End Property
    Private _sClienteManager As String
    Public Property sClienteManager() As String
        Get
            Return _sClienteManager
        End Get
        Set(ByVal value As String)
            _sClienteManager = value
        End Set
    End Property
    Private _org_ventas As String
    Public Property org_ventas() As String
        Get
            Return _org_ventas
        End Get
        Set(ByVal value As String)
            _org_ventas = value
        End Set
    End Property
    ''' <summary>
    ''' Held as plain text; the class neither parses nor checks its form.
    ''' </summary>
    Private _sIP As String
    Public Property sIP() As String
        Get
            Return _sIP
        End Get
        Set(ByVal value As String)
            _sIP = value
        End Set
    End Property
    Private _sCanal As String
    Public Property sCanal() As String
        Get
            Return _sCanal
        End Get
        Set(ByVal value As String)
            _sCanal = value
        End Set
    End Property
    Private _sSector As String
    Public Property sSector() As String
        Get
            Return _sSector
        End Get
        Set(ByVal value As String)
            _sSector = value
        End Set
    End Property
    Private _sTipoFactura As String
    Public Property sTipoFactura() As String
        Get
            Return _sTipoFactura
        End Get
        Set(ByVal value As String)
            _sTipoFactura = value
        End Set
    End Property
    Private _sSolicitante As String
    Public Property sSolicitante() As String
        Get
            Return _sSolicitante
        End Get
        Set(ByVal value As String)
            _sSolicitante = value
        End Set
    End Property
    ''' <summary>
    ''' sFactura, sAlbaran, sPedido and sReferencia are independent: setting one leaves the others
    ''' alone. An instance reused for a second query still carries any earlier values that were not
    ''' overwritten.
    ''' </summary>
    Private _sFactura As String
    Public Property sFactura() As String
        Get
            Return _sFactura
        End Get
        Set(ByVal value As String)
            _sFactura = value
        End Set
    End Property
    Private _sAlbaran As String
    Public Property sAlbaran() As String
        Get
            Return _sAlbaran
        End Get
        Set(ByVal value As String)
            _sAlbaran = value
        End Set
    End Property
    Private _sPedido As String
    Public Property sPedido() As String
        Get
            Return _sPedido
        End Get
        Set(ByVal value As String)
            _sPedido = value
        End Set
    End Property
    Private _sReferencia As String
    Public Property sReferencia() As String
        Get
            Return _sReferencia
        End Get
        Set(ByVal value As String)
            _sReferencia = value
        End Set
    End Property

End Class
End Namespace
