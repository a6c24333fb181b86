Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds the state of one order in the basket as bindable properties. Each setter stores the value
''' and then calls OnPropertyChanged, inherited from Bindable, with the property's name. The setters
''' raise the notification even when the new value equals the old one.
''' </summary>
Public Class clsPedidoEnCesta
    Inherits Bindable

    ''' <summary>
    ''' Created eagerly, so pedido is not Nothing on a new instance. Replacing it through the setter
    ''' notifies listeners, but changes made inside the existing clsPedido do not pass through this
    ''' setter and raise nothing here.
    ''' </summary>
    Private _pedido As New clsPedido
    Public Property pedido() As clsPedido
        Get
            Return _pedido
        End Get
        Set(ByVal value As clsPedido)
            _pedido = value
            ' Each literal passed to OnPropertyChanged must match its property name exactly.
            ' Renaming a property without also changing its string leaves listeners waiting for a
            ' name that is never raised.
            OnPropertyChanged("pedido")
        End Set
    End Property
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, so readers must handle Nothing until
    ''' a value is assigned.
    ''' </summary>
    Private _TOKEN As String
    Public Property TOKEN() As String
        Get
            Return _TOKEN
        End Get
        Set(ByVal value As String)
            _TOKEN = value
            OnPropertyChanged("TOKEN")
        End Set
    End Property
    ''' <summary>
    ''' Date fields are value types and read as Date.MinValue until they are assigned.
    ''' </summary>
    Private _dTokenReg As Date
    Public Property dTokenReg() As Date
        Get
            Return _dTokenReg
        End Get
        Set(ByVal value As Date)
            _dTokenReg = value
            OnPropertyChanged("dTokenReg")
        End Set
    End Property
    Private _dHoraInicioRegistro As Date
    Public Property dHoraInicioRegistro() As Date
        Get
            Return _dHoraInicioRegistro
        End Get
        Set(ByVal value As Date)
            _dHoraInicioRegistro = value
            OnPropertyChanged("dHoraInicioRegistro")
        End Set
    End Property
    ''' <summary>
    ''' The launch time is kept as text rather than a Date, so no parsing or validation happens
    ''' here, and any string is stored as given.
    ''' </summary>
    Private _horaLanzamiento As String
    Public Property horaLanzamiento() As String
        Get
            Return _horaLanzamiento
        End Get
        Set(ByVal value As String)
            _horaLanzamiento = value
            OnPropertyChanged("horaLanzamiento")
        End Set
    End Property
    Private _DescripcionOD As String
    Public Property DescripcionOD() As String
        Get
            Return _DescripcionOD
        End Get
        Set(ByVal value As String)
            _DescripcionOD = value
            OnPropertyChanged("DescripcionOD")
        End Set
    End Property
    Private _DescripcionOI As String
    Public Property DescripcionOI() As String
        Get
            Return _DescripcionOI
        End Get
        Set(ByVal value As String)
            _DescripcionOI = value
            OnPropertyChanged("DescripcionOI")
        End Set
    End Property
    Private _TIPO_PEDIDO_EN_PROMOCION As String
    Public Property TIPO_PEDIDO_EN_PROMOCION() As String
        Get
            Return _TIPO_PEDIDO_EN_PROMOCION
        End Get
        Set(ByVal value As String)
            _TIPO_PEDIDO_EN_PROMOCION = value
            OnPropertyChanged("TIPO_PEDIDO_EN_PROMOCION")
        End Set
    End Property
    Private _tipoAviso As String
    Public Property tipoAviso() As String
        Get
            Return _tipoAviso
        End Get
        Set(ByVal value As String)
            _tipoAviso = value
            OnPropertyChanged("tipoAviso")
        End Set
    End Property
    ''' <summary>
    ''' Booleans start as False. TieneAvisos is stored apart from tipoAviso, and setting one does
    ''' not update the other.
    ''' </summary>
    Private _TieneAvisos As Boolean
    Public Property TieneAvisos() As Boolean
        Get
            Return _TieneAvisos
        End Get
        Set(ByVal value As Boolean)
            _TieneAvisos = value
            OnPropertyChanged("TieneAvisos")
        End Set
    End Property
    ''' <summary>
    ''' EnCalculo, bPaso1Calculado and bPaso2Calculado are independent flags with no checks between
    ''' them in this class. Any required order between them is left to callers.
    ''' </summary>
    Private _EnCalculo As Boolean
    Public Property EnCalculo() As Boolean
        Get
            Return _EnCalculo
        End Get
        Set(ByVal value As Boolean)
            _EnCalculo = value
            OnPropertyChanged("EnCalculo")
        End Set
    End Property
    Private _bPaso1Calculado As Boolean
    Public Property bPaso1Calculado() As Boolean
        Get
            Return _bPaso1Calculado
        End Get
        Set(ByVal value As Boolean)
            _bPaso1Calculado = value
            OnPropertyChanged("bPaso1Calculado")
        End Set
    End Property
    Private _bPaso2Calculado As Boolean
    Public Property bPaso2Calculado() As Boolean
        Get
            Return _bPaso2Calculado
        End Get
        Set(ByVal value As Boolean)
            _bPaso2Calculado = value
            OnPropertyChanged("bPaso2Calculado")
        End Set
    End Property
    Private _SERVICIO As Boolean
    Public Property SERVICIO() As Boolean
        Get
            Return _SERVICIO
        End Get
        Set(ByVal value As Boolean)
            _SERVICIO = value
            OnPropertyChanged("SERVICIO")
        End Set
    End Property
    ''' <summary>
    ''' Stored separately from SERVICIO, and neither setter changes the other value.
    ''' </summary>
    Private _verCheckBoxSERVICIO As Boolean
    Public Property verCheckBoxSERVICIO() As Boolean
        Get
            Return _verCheckBoxSERVICIO
        End Get
        Set(ByVal value As Boolean)
            _verCheckBoxSERVICIO = value
            OnPropertyChanged("verCheckBoxSERVICIO")
        End Set
    End Property
    ''' <summary>
    ''' Not tied to bPaso2Calculado. Setting either flag leaves the other unchanged.
    ''' </summary>
    Private _enviadoEnPaso2 As Boolean
    Public Property enviadoEnPaso2() As Boolean
        Get
            Return _enviadoEnPaso2
        End Get
        Set(ByVal value As Boolean)
            _enviadoEnPaso2 = value
            OnPropertyChanged("enviadoEnPaso2")
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty list. Add or Remove on the returned list raise no notification, because
    ''' only the setter calls OnPropertyChanged, so assign a new list when listeners must refresh.
    ''' Assigning Nothing is stored as is.
    ''' </summary>
    Private _listDESTINATARIOS As New List(Of clsZES_DEST_MCIA)
    Public Property listDESTINATARIOS() As List(Of clsZES_DEST_MCIA)
        Get
            Return _listDESTINATARIOS
        End Get
        Set(ByVal value As List(Of clsZES_DEST_MCIA))
            _listDESTINATARIOS = value
            OnPropertyChanged("listDESTINATARIOS")
        End Set
    End Property

End Class
End Namespace
