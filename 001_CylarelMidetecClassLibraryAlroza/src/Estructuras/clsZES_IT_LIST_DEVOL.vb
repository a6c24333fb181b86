Namespace Estructuras
''' <summary>
''' Each setter assigns its field before calling OnPropertyChanged with the property name, so a
''' handler that reads the property back sees the new value; the call is made even when the value
''' does not change.
''' </summary>
Public Class clsZES_IT_LIST_DEVOL
    Inherits Bindable

    ''' <summary>
    ''' SELECCION is a Boolean that starts as False, so a freshly built row is unselected until
    ''' something sets it; each change goes through OnPropertyChanged like every other property
    ''' here.
    ''' </summary>
    Private _SELECCION As Boolean
    Public Property SELECCION() As Boolean
        Get
            Return _SELECCION
        End Get
        Set(ByVal value As Boolean)
            _SELECCION = value
            OnPropertyChanged("SELECCION")
        End Set
    End Property
    Private _VBELN As String
    Public Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal value As String)
            _VBELN = value
            OnPropertyChanged("VBELN")
        End Set
    End Property
    ''' <summary>
    ''' OJO is a String, and nothing in this class ties its value to the _OD or _OI members below,
    ''' so OJO and which of those members are filled are separate facts kept by callers.
    ''' </summary>
    Private _OJO As String
    Public Property OJO() As String
        Get
            Return _OJO
        End Get
        Set(ByVal value As String)
            _OJO = value
            OnPropertyChanged("OJO")
        End Set
    End Property
    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
            OnPropertyChanged("CLIENTE")
        End Set
    End Property
    Private _DESTMERC As String
    Public Property DESTMERC() As String
        Get
            Return _DESTMERC
        End Get
        Set(ByVal value As String)
            _DESTMERC = value
            OnPropertyChanged("DESTMERC")
        End Set
    End Property
    Private _REF_CLIENTE As String
    Public Property REF_CLIENTE() As String
        Get
            Return _REF_CLIENTE
        End Get
        Set(ByVal value As String)
            _REF_CLIENTE = value
            OnPropertyChanged("REF_CLIENTE")
        End Set
    End Property
    ''' <summary>
    ''' MOTDEV, BEZEI and DESCRIPCION_MOTIVO are three independent strings; setting MOTDEV fills
    ''' neither description, so code that changes MOTDEV must also set the text if the two should
    ''' match.
    ''' </summary>
    Private _MOTDEV As String
    Public Property MOTDEV() As String
        Get
            Return _MOTDEV
        End Get
        Set(ByVal value As String)
            _MOTDEV = value
            OnPropertyChanged("MOTDEV")
        End Set
    End Property
    Private _BEZEI As String
    Public Property BEZEI() As String
        Get
            Return _BEZEI
        End Get
        Set(ByVal value As String)
            _BEZEI = value
            OnPropertyChanged("BEZEI")
        End Set
    End Property
    Private _DESCRIPCION_MOTIVO As String
    Public Property DESCRIPCION_MOTIVO() As String
        Get
            Return _DESCRIPCION_MOTIVO
        End Get
        Set(ByVal value As String)
            _DESCRIPCION_MOTIVO = value
            OnPropertyChanged("DESCRIPCION_MOTIVO")
        End Set
    End Property
    Private _ABGRU As String
    Public Property ABGRU() As String
        Get
            Return _ABGRU
        End Get
        Set(ByVal value As String)
            _ABGRU = value
            OnPropertyChanged("ABGRU")
        End Set
    End Property
    ''' <summary>
    ''' OBSERV here is separate from the OBSERV of clsZES_CAB_INPUT; the two classes share the name
    ''' only.
    ''' </summary>
    Private _OBSERV As String
    Public Property OBSERV() As String
        Get
            Return _OBSERV
        End Get
        Set(ByVal value As String)
            _OBSERV = value
            OnPropertyChanged("OBSERV")
        End Set
    End Property
    ''' <summary>
    ''' FECCLI, FECOFE and FECPED default to the first instant of year 1 when never set, and since
    ''' Date is a value type none of them can hold Nothing, so spotting a missing date means
    ''' comparing with that default.
    ''' </summary>
    Private _FECCLI As Date
    Public Property FECCLI() As Date
        Get
            Return _FECCLI
        End Get
        Set(ByVal value As Date)
            _FECCLI = value
            OnPropertyChanged("FECCLI")
        End Set
    End Property
    Private _FECOFE As Date
    Public Property FECOFE() As Date
        Get
            Return _FECOFE
        End Get
        Set(ByVal value As Date)
            _FECOFE = value
            OnPropertyChanged("FECOFE")
        End Set
    End Property
    Private _FECPED As Date
    Public Property FECPED() As Date
        Get
            Return _FECPED
        End Get
        Set(ByVal value As Date)
            _FECPED = value
            OnPropertyChanged("FECPED")
        End Set
    End Property
    ''' <summary>
    ''' OFEDEV and RECOG are Strings independent of the date members above; nothing here derives one
    ''' from the other.
    ''' </summary>
    Private _OFEDEV As String
    Public Property OFEDEV() As String
        Get
            Return _OFEDEV
        End Get
        Set(ByVal value As String)
            _OFEDEV = value
            OnPropertyChanged("OFEDEV")
        End Set
    End Property
    Private _RECOG As String
    Public Property RECOG() As String
        Get
            Return _RECOG
        End Get
        Set(ByVal value As String)
            _RECOG = value
            OnPropertyChanged("RECOG")
        End Set
    End Property
    ''' <summary>
    ''' ESTADO, ICONO_ESTADO and DESCRIPCION_ESTADO are kept apart with their own notifications;
    ''' assigning ESTADO recomputes neither of the others, so a change of status needs all three set
    ''' to keep the row consistent.
    ''' </summary>
    Private _ESTADO As String
    Public Property ESTADO() As String
        Get
            Return _ESTADO
        End Get
        Set(ByVal value As String)
            _ESTADO = value
            OnPropertyChanged("ESTADO")
        End Set
    End Property
    Private _ICONO_ESTADO As String
    Public Property ICONO_ESTADO() As String
        Get
            Return _ICONO_ESTADO
        End Get
        Set(ByVal value As String)
            _ICONO_ESTADO = value
            OnPropertyChanged("ICONO_ESTADO")
        End Set
    End Property
    Private _DESCRIPCION_ESTADO As String
    Public Property DESCRIPCION_ESTADO() As String
        Get
            Return _DESCRIPCION_ESTADO
        End Get
        Set(ByVal value As String)
            _DESCRIPCION_ESTADO = value
            OnPropertyChanged("DESCRIPCION_ESTADO")
        End Set
    End Property
    ''' <summary>
    ''' ES_COMPROBACION is a String, not a Boolean, so an unset row holds Nothing and any test of it
    ''' compares text.
    ''' </summary>
    Private _ES_COMPROBACION As String
    Public Property ES_COMPROBACION() As String
        Get
            Return _ES_COMPROBACION
        End Get
        Set(ByVal value As String)
            _ES_COMPROBACION = value
            OnPropertyChanged("ES_COMPROBACION")
        End Set
    End Property
    ''' <summary>
    ''' PRODUCTO, TRATAMIENTO and SUPLEMENTO each come as an _OD and _OI pair, six independent
    ''' properties with six separate notifications; a row with only one side filled leaves the other
    ''' as Nothing.
    ''' </summary>
    Private _PRODUCTO_OD As String
    Public Property PRODUCTO_OD() As String
        Get
            Return _PRODUCTO_OD
        End Get
        Set(ByVal value As String)
            _PRODUCTO_OD = value
            OnPropertyChanged("PRODUCTO_OD")
        End Set
    End Property
    Private _PRODUCTO_OI As String
    Public Property PRODUCTO_OI() As String
        Get
            Return _PRODUCTO_OI
        End Get
        Set(ByVal value As String)
            _PRODUCTO_OI = value
            OnPropertyChanged("PRODUCTO_OI")
        End Set
    End Property
    Private _TRATAMIENTO_OD As String
    Public Property TRATAMIENTO_OD() As String
        Get
            Return _TRATAMIENTO_OD
        End Get
        Set(ByVal value As String)
            _TRATAMIENTO_OD = value
            OnPropertyChanged("TRATAMIENTO_OD")
        End Set
    End Property
    Private _TRATAMIENTO_OI As String
    Public Property TRATAMIENTO_OI() As String
        Get
            Return _TRATAMIENTO_OI
        End Get
        Set(ByVal value As String)
            _TRATAMIENTO_OI = value
            OnPropertyChanged("TRATAMIENTO_OI")
        End Set
    End Property
    Private _SUPLEMENTO_OD As String
    Public Property SUPLEMENTO_OD() As String
        Get
            Return _SUPLEMENTO_OD
        End Get
        Set(ByVal value As String)
            _SUPLEMENTO_OD = value
            OnPropertyChanged("SUPLEMENTO_OD")
        End Set
    End Property
    ''' <summary>
    ''' Like every setter here, this one notifies with a literal name, so the string must be kept
    ''' equal to the property name on any rename.
    ''' </summary>
    Private _SUPLEMENTO_OI As String
    Public Property SUPLEMENTO_OI() As String
        Get
            Return _SUPLEMENTO_OI
        End Get
        Set(ByVal value As String)
            _SUPLEMENTO_OI = value
            OnPropertyChanged("SUPLEMENTO_OI")
        End Set
    End Property

End Class
End Namespace
