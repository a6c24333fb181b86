Namespace Estructuras
''' <summary>
''' Holds shared fields (PROMO to FLAG_GRAD), a count, three selection flags, and two parallel
''' blocks suffixed _OD and _OI. Every property here raises OnPropertyChanged with its own literal
''' name whenever it is set, even to the same value. Strings start as Nothing, the count as 0 and
''' the flags as False.
''' </summary>
Public Class clsZES_PROM_PREMIOS
    Inherits Bindable

    ''' <summary>
    ''' PROMO, GRUPO and CLAVE_PREM are independent strings; none is derived from or checked against
    ''' another.
    ''' </summary>
    Private _PROMO As String
    Public Property PROMO() As String
        Get
            Return _PROMO
        End Get
        Set(ByVal value As String)
            _PROMO = value
            OnPropertyChanged("PROMO")
        End Set
    End Property
    Private _GRUPO As String
    Public Property GRUPO() As String
        Get
            Return _GRUPO
        End Get
        Set(ByVal value As String)
            _GRUPO = value
            OnPropertyChanged("GRUPO")
        End Set
    End Property
    Private _CLAVE_PREM As String
    Public Property CLAVE_PREM() As String
        Get
            Return _CLAVE_PREM
        End Get
        Set(ByVal value As String)
            _CLAVE_PREM = value
            OnPropertyChanged("CLAVE_PREM")
        End Set
    End Property
    Private _PEDIDO_GEN As String
    Public Property PEDIDO_GEN() As String
        Get
            Return _PEDIDO_GEN
        End Get
        Set(ByVal value As String)
            _PEDIDO_GEN = value
            OnPropertyChanged("PEDIDO_GEN")
        End Set
    End Property
    Private _REF_CLIENT As String
    Public Property REF_CLIENT() As String
        Get
            Return _REF_CLIENT
        End Get
        Set(ByVal value As String)
            _REF_CLIENT = value
            OnPropertyChanged("REF_CLIENT")
        End Set
    End Property
    ''' <summary>
    ''' FLAG_GRAD is typed String, so any text is accepted; nothing in this class reads it to decide
    ''' anything.
    ''' </summary>
    Private _FLAG_GRAD As String
    Public Property FLAG_GRAD() As String
        Get
            Return _FLAG_GRAD
        End Get
        Set(ByVal value As String)
            _FLAG_GRAD = value
            OnPropertyChanged("FLAG_GRAD")
        End Set
    End Property
    ''' <summary>
    ''' An Integer starting at 0. It is stored as given and is neither derived from nor checked
    ''' against the selection flags.
    ''' </summary>
    Private _numPremios As Integer
    Public Property numPremios() As Integer
        Get
            Return _numPremios
        End Get
        Set(ByVal value As Integer)
            _numPremios = value
            OnPropertyChanged("numPremios")
        End Set
    End Property
    ''' <summary>
    ''' SELECCION, SELECCION_OD and SELECCION_OI are independent Booleans starting False. No setter
    ''' updates another, so keeping them consistent is up to the caller.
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
    Private _SELECCION_OD As Boolean
    Public Property SELECCION_OD() As Boolean
        Get
            Return _SELECCION_OD
        End Get
        Set(ByVal value As Boolean)
            _SELECCION_OD = value
            OnPropertyChanged("SELECCION_OD")
        End Set
    End Property
    Private _SELECCION_OI As Boolean
    Public Property SELECCION_OI() As Boolean
        Get
            Return _SELECCION_OI
        End Get
        Set(ByVal value As Boolean)
            _SELECCION_OI = value
            OnPropertyChanged("SELECCION_OI")
        End Set
    End Property
    ''' <summary>
    ''' The _OD block from ZJER_EDI_OD to DESCRIPCION_LENTE_OD mirrors the _OI block field for
    ''' field; a change on one side never touches the other.
    ''' </summary>
    Private _ZJER_EDI_OD As String
    Public Property ZJER_EDI_OD() As String
        Get
            Return _ZJER_EDI_OD
        End Get
        Set(ByVal value As String)
            _ZJER_EDI_OD = value
            OnPropertyChanged("ZJER_EDI_OD")
        End Set
    End Property
    ''' <summary>
    ''' Z_SIGNO_ES_OD and Z_ESFERA_OD are separate fields with no combined accessor like
    ''' ESFERA_CON_SIGNO, so joining or splitting them is left to the caller.
    ''' </summary>
    Private _Z_SIGNO_ES_OD As String
    Public Property Z_SIGNO_ES_OD() As String
        Get
            Return _Z_SIGNO_ES_OD
        End Get
        Set(ByVal value As String)
            _Z_SIGNO_ES_OD = value
            OnPropertyChanged("Z_SIGNO_ES_OD")
        End Set
    End Property
    Private _Z_ESFERA_OD As String
    Public Property Z_ESFERA_OD() As String
        Get
            Return _Z_ESFERA_OD
        End Get
        Set(ByVal value As String)
            _Z_ESFERA_OD = value
            OnPropertyChanged("Z_ESFERA_OD")
        End Set
    End Property
    ''' <summary>
    ''' Z_SIGNO_CL_OD and Z_CILINDRO_OD follow the same rule: they are stored separately and nothing
    ''' here combines them.
    ''' </summary>
    Private _Z_SIGNO_CL_OD As String
    Public Property Z_SIGNO_CL_OD() As String
        Get
            Return _Z_SIGNO_CL_OD
        End Get
        Set(ByVal value As String)
            _Z_SIGNO_CL_OD = value
            OnPropertyChanged("Z_SIGNO_CL_OD")
        End Set
    End Property
    Private _Z_CILINDRO_OD As String
    Public Property Z_CILINDRO_OD() As String
        Get
            Return _Z_CILINDRO_OD
        End Get
        Set(ByVal value As String)
            _Z_CILINDRO_OD = value
            OnPropertyChanged("Z_CILINDRO_OD")
        End Set
    End Property
    Private _ZEJE_OD As String
    Public Property ZEJE_OD() As String
        Get
            Return _ZEJE_OD
        End Get
        Set(ByVal value As String)
            _ZEJE_OD = value
            OnPropertyChanged("ZEJE_OD")
        End Set
    End Property
    Private _ZADICION_OD As String
    Public Property ZADICION_OD() As String
        Get
            Return _ZADICION_OD
        End Get
        Set(ByVal value As String)
            _ZADICION_OD = value
            OnPropertyChanged("ZADICION_OD")
        End Set
    End Property
    ''' <summary>
    ''' Plain text, not built from the other _OD fields, so it can disagree with them if callers set
    ''' them separately.
    ''' </summary>
    Private _DESCRIPCION_LENTE_OD As String
    Public Property DESCRIPCION_LENTE_OD() As String
        Get
            Return _DESCRIPCION_LENTE_OD
        End Get
        Set(ByVal value As String)
            _DESCRIPCION_LENTE_OD = value
            OnPropertyChanged("DESCRIPCION_LENTE_OD")
        End Set
    End Property
    ''' <summary>
    ''' Start of the _OI block, which has the same layout and the same absence of cross-field checks
    ''' as the _OD block.
    ''' </summary>
    Private _ZJER_EDI_OI As String
    Public Property ZJER_EDI_OI() As String
        Get
            Return _ZJER_EDI_OI
        End Get
        Set(ByVal value As String)
            _ZJER_EDI_OI = value
            OnPropertyChanged("ZJER_EDI_OI")
        End Set
    End Property
    ''' <summary>
    ''' Z_SIGNO_ES_OI and Z_ESFERA_OI, like their _OD counterparts, are kept apart with no combined
    ''' form.
    ''' </summary>
    Private _Z_SIGNO_ES_OI As String
    Public Property Z_SIGNO_ES_OI() As String
        Get
            Return _Z_SIGNO_ES_OI
        End Get
        Set(ByVal value As String)
            _Z_SIGNO_ES_OI = value
            OnPropertyChanged("Z_SIGNO_ES_OI")
        End Set
    End Property
    Private _Z_ESFERA_OI As String
    Public Property Z_ESFERA_OI() As String
        Get
            Return _Z_ESFERA_OI
        End Get
        Set(ByVal value As String)
            _Z_ESFERA_OI = value
            OnPropertyChanged("Z_ESFERA_OI")
        End Set
    End Property
    Private _Z_SIGNO_CL_OI As String
    Public Property Z_SIGNO_CL_OI() As String
        Get
            Return _Z_SIGNO_CL_OI
        End Get
        Set(ByVal value As String)
            _Z_SIGNO_CL_OI = value
            OnPropertyChanged("Z_SIGNO_CL_OI")
        End Set
    End Property
    Private _Z_CILINDRO_OI As String
    Public Property Z_CILINDRO_OI() As String
        Get
            Return _Z_CILINDRO_OI
        End Get
        Set(ByVal value As String)
            _Z_CILINDRO_OI = value
            OnPropertyChanged("Z_CILINDRO_OI")
        End Set
    End Property
    Private _ZEJE_OI As String
    Public Property ZEJE_OI() As String
        Get
            Return _ZEJE_OI
        End Get
        Set(ByVal value As String)
            _ZEJE_OI = value
            OnPropertyChanged("ZEJE_OI")
        End Set
    End Property
    Private _ZADICION_OI As String
    Public Property ZADICION_OI() As String
        Get
            Return _ZADICION_OI
        End Get
        Set(ByVal value As String)
            _ZADICION_OI = value
            OnPropertyChanged("ZADICION_OI")
        End Set
    End Property
    ''' <summary>
    ''' Last field of the _OI block; like DESCRIPCION_LENTE_OD, it is set only by direct assignment.
    ''' </summary>
    Private _DESCRIPCION_LENTE_OI As String
    Public Property DESCRIPCION_LENTE_OI() As String
        Get
            Return _DESCRIPCION_LENTE_OI
        End Get
        Set(ByVal value As String)
            _DESCRIPCION_LENTE_OI = value
            OnPropertyChanged("DESCRIPCION_LENTE_OI")
        End Set
    End Property

End Class
End Namespace
