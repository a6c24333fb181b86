Namespace Estructuras
''' <summary>
''' Derives from Bindable. Each setter writes its field and then calls OnPropertyChanged with the
''' exact property name, so a handler reading the property during the notification gets the new
''' value. The call is made on every assignment, with no equality check here. Most properties come
''' in parallel pairs suffixed _OD and _OI; each has its own field and notification, and setting one
''' side never touches the other.
''' </summary>
Public Class clsZLISTPEDIDOS
    Inherits Bindable

    ''' <summary>
    ''' SELECCION, SELECCION_OD and SELECCION_OI are three independent Booleans that start as False.
    ''' Setting one does not change the other two, so code that wants them in step must assign each.
    ''' </summary>
    Private _SELECCION As Boolean
    Public Property SELECCION() As Boolean
        Get
            Return _SELECCION
        End Get
        Set(ByVal value As Boolean)
            _SELECCION = value
            ' Because there is no comparison with the previous value, assigning True twice makes
            ' this setter call OnPropertyChanged twice.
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
    ''' PEDIDO, REF_CLIENTE and REF_PEDIDO are separate strings. Nothing here links them or enforces
    ''' uniqueness, so two instances may carry the same PEDIDO.
    ''' </summary>
    Private _PEDIDO As String
    Public Property PEDIDO() As String
        Get
            Return _PEDIDO
        End Get
        Set(ByVal value As String)
            _PEDIDO = value
            OnPropertyChanged("PEDIDO")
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
    ''' <summary>
    ''' FECHA_REC is a Date, which is a value type. When it is never assigned it holds Date.MinValue
    ''' rather than Nothing, so code that displays or compares it sees that minimum value for an
    ''' unset field.
    ''' </summary>
    Private _FECHA_REC As Date
    Public Property FECHA_REC() As Date
        Get
            Return _FECHA_REC
        End Get
        Set(ByVal value As Date)
            _FECHA_REC = value
            OnPropertyChanged("FECHA_REC")
        End Set
    End Property
    ''' <summary>
    ''' ESTADO accepts any text. No list of allowed values is checked on set.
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
    Private _FECHA_SRV As Date
    Public Property FECHA_SRV() As Date
        Get
            Return _FECHA_SRV
        End Get
        Set(ByVal value As Date)
            _FECHA_SRV = value
            OnPropertyChanged("FECHA_SRV")
        End Set
    End Property
    Private _TIPO As String
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal value As String)
            _TIPO = value
            OnPropertyChanged("TIPO")
        End Set
    End Property
    Private _REF_PEDIDO As String
    Public Property REF_PEDIDO() As String
        Get
            Return _REF_PEDIDO
        End Get
        Set(ByVal value As String)
            _REF_PEDIDO = value
            OnPropertyChanged("REF_PEDIDO")
        End Set
    End Property
    ''' <summary>
    ''' ANO is an Integer that starts at 0 and is kept apart from the Date properties. Setting
    ''' FECHA_REC or FECHA_SAL does not update it, nor the reverse.
    ''' </summary>
    Private _ANO As Integer
    Public Property ANO() As Integer
        Get
            Return _ANO
        End Get
        Set(ByVal value As Integer)
            _ANO = value
            OnPropertyChanged("ANO")
        End Set
    End Property
    ''' <summary>
    ''' PROD_OD and PROD_OI start the mirrored pairs. Each is a separate string with its own
    ''' notification, so a change on one side leaves the other as it was.
    ''' </summary>
    Private _PROD_OD As String
    Public Property PROD_OD() As String
        Get
            Return _PROD_OD
        End Get
        Set(ByVal value As String)
            _PROD_OD = value
            OnPropertyChanged("PROD_OD")
        End Set
    End Property
    Private _PROD_OI As String
    Public Property PROD_OI() As String
        Get
            Return _PROD_OI
        End Get
        Set(ByVal value As String)
            _PROD_OI = value
            OnPropertyChanged("PROD_OI")
        End Set
    End Property
    Private _FECHA_SAL As Date
    Public Property FECHA_SAL() As Date
        Get
            Return _FECHA_SAL
        End Get
        Set(ByVal value As Date)
            _FECHA_SAL = value
            OnPropertyChanged("FECHA_SAL")
        End Set
    End Property
    ''' <summary>
    ''' Z_SIGNO_ES_OD and Z_ESFERA_OD are separate string fields. Nothing in this class combines or
    ''' validates them together, so a consumer that needs them as one value must join them itself.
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
    ''' <summary>
    ''' ZEJE_OD is stored as text with no range check. Compared as strings, "180" sorts before "90",
    ''' so numeric ordering needs parsing first.
    ''' </summary>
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
    ''' This block repeats the preceding group for the _OI side with the same types and behaviour. A
    ''' change to one group's shape has to be repeated in the other to keep the pairs parallel.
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
    Private _ENTREGA As String
    Public Property ENTREGA() As String
        Get
            Return _ENTREGA
        End Get
        Set(ByVal value As String)
            _ENTREGA = value
            OnPropertyChanged("ENTREGA")
        End Set
    End Property
    ''' <summary>
    ''' HORA_SAL is a String while FECHA_SAL is a Date, so one moment is split across two properties
    ''' of different types. Combining them needs the string to be parsed by the caller.
    ''' </summary>
    Private _HORA_SAL As String
    Public Property HORA_SAL() As String
        Get
            Return _HORA_SAL
        End Get
        Set(ByVal value As String)
            _HORA_SAL = value
            OnPropertyChanged("HORA_SAL")
        End Set
    End Property
    ''' <summary>
    ''' FP_LLEGADA_CTE is a Date with its companion time HP_LLEGADA_CTE held as a String.
    ''' FP_LLEGADA_CTER is a third, independent Date that shares neither field.
    ''' </summary>
    Private _FP_LLEGADA_CTE As Date
    Public Property FP_LLEGADA_CTE() As Date
        Get
            Return _FP_LLEGADA_CTE
        End Get
        Set(ByVal value As Date)
            _FP_LLEGADA_CTE = value
            OnPropertyChanged("FP_LLEGADA_CTE")
        End Set
    End Property
    Private _HP_LLEGADA_CTE As String
    Public Property HP_LLEGADA_CTE() As String
        Get
            Return _HP_LLEGADA_CTE
        End Get
        Set(ByVal value As String)
            _HP_LLEGADA_CTE = value
            OnPropertyChanged("HP_LLEGADA_CTE")
        End Set
    End Property
    Private _FP_LLEGADA_CTER As Date
    Public Property FP_LLEGADA_CTER() As Date
        Get
            Return _FP_LLEGADA_CTER
        End Get
        Set(ByVal value As Date)
            _FP_LLEGADA_CTER = value
            OnPropertyChanged("FP_LLEGADA_CTER")
        End Set
    End Property
    ''' <summary>
    ''' FR_LLEGADA_CTE and HR_LLEGADA_CTE repeat the same split of a Date and a String time, each
    ''' notified separately.
    ''' </summary>
    Private _FR_LLEGADA_CTE As Date
    Public Property FR_LLEGADA_CTE() As Date
        Get
            Return _FR_LLEGADA_CTE
        End Get
        Set(ByVal value As Date)
            _FR_LLEGADA_CTE = value
            OnPropertyChanged("FR_LLEGADA_CTE")
        End Set
    End Property
    Private _HR_LLEGADA_CTE As String
    Public Property HR_LLEGADA_CTE() As String
        Get
            Return _HR_LLEGADA_CTE
        End Get
        Set(ByVal value As String)
            _HR_LLEGADA_CTE = value
            OnPropertyChanged("HR_LLEGADA_CTE")
        End Set
    End Property
    ''' <summary>
    ''' KUNNR is kept as text, so any leading zeros in the value are preserved exactly as assigned.
    ''' </summary>
    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
            OnPropertyChanged("KUNNR")
        End Set
    End Property
    ''' <summary>
    ''' BORRABLE and DEVOL_POSIBLE are strings, not Booleans. A test on them must match the exact
    ''' text supplied, and Nothing and an empty string are distinct possible values.
    ''' </summary>
    Private _BORRABLE As String
    Public Property BORRABLE() As String
        Get
            Return _BORRABLE
        End Get
        Set(ByVal value As String)
            _BORRABLE = value
            OnPropertyChanged("BORRABLE")
        End Set
    End Property
    Private _DEVOL_POSIBLE As String
    Public Property DEVOL_POSIBLE() As String
        Get
            Return _DEVOL_POSIBLE
        End Get
        Set(ByVal value As String)
            _DEVOL_POSIBLE = value
            OnPropertyChanged("DEVOL_POSIBLE")
        End Set
    End Property
    ''' <summary>
    ''' TRACKING and url_tracking are independent strings. Setting one does not fill in or change
    ''' the other.
    ''' </summary>
    Private _TRACKING As String
    Public Property TRACKING() As String
        Get
            Return _TRACKING
        End Get
        Set(ByVal value As String)
            _TRACKING = value
            OnPropertyChanged("TRACKING")
        End Set
    End Property
    Private _FOCO_OD As String
    Public Property FOCO_OD() As String
        Get
            Return _FOCO_OD
        End Get
        Set(ByVal value As String)
            _FOCO_OD = value
            OnPropertyChanged("FOCO_OD")
        End Set
    End Property
    Private _FOCO_OI As String
    Public Property FOCO_OI() As String
        Get
            Return _FOCO_OI
        End Get
        Set(ByVal value As String)
            _FOCO_OI = value
            OnPropertyChanged("FOCO_OI")
        End Set
    End Property
    ''' <summary>
    ''' The TIENE_ properties are string flags like BORRABLE. TIENE_MTJ is the only one without an
    ''' _OD/_OI pair.
    ''' </summary>
    Private _TIENE_TRAT_OD As String
    Public Property TIENE_TRAT_OD() As String
        Get
            Return _TIENE_TRAT_OD
        End Get
        Set(ByVal value As String)
            _TIENE_TRAT_OD = value
            OnPropertyChanged("TIENE_TRAT_OD")
        End Set
    End Property
    Private _TIENE_TRAT_OI As String
    Public Property TIENE_TRAT_OI() As String
        Get
            Return _TIENE_TRAT_OI
        End Get
        Set(ByVal value As String)
            _TIENE_TRAT_OI = value
            OnPropertyChanged("TIENE_TRAT_OI")
        End Set
    End Property
    Private _TIENE_COL_OD As String
    Public Property TIENE_COL_OD() As String
        Get
            Return _TIENE_COL_OD
        End Get
        Set(ByVal value As String)
            _TIENE_COL_OD = value
            OnPropertyChanged("TIENE_COL_OD")
        End Set
    End Property
    Private _TIENE_COL_OI As String
    Public Property TIENE_COL_OI() As String
        Get
            Return _TIENE_COL_OI
        End Get
        Set(ByVal value As String)
            _TIENE_COL_OI = value
            OnPropertyChanged("TIENE_COL_OI")
        End Set
    End Property
    Private _TIENE_MTJ As String
    Public Property TIENE_MTJ() As String
        Get
            Return _TIENE_MTJ
        End Get
        Set(ByVal value As String)
            _TIENE_MTJ = value
            OnPropertyChanged("TIENE_MTJ")
        End Set
    End Property
    ''' <summary>
    ''' The six PER properties are plain strings in _OD/_OI pairs. No value is computed or checked
    ''' when they are set.
    ''' </summary>
    Private _PERPROD_OD As String
    Public Property PERPROD_OD() As String
        Get
            Return _PERPROD_OD
        End Get
        Set(ByVal value As String)
            _PERPROD_OD = value
            OnPropertyChanged("PERPROD_OD")
        End Set
    End Property
    Private _PERPROD_OI As String
    Public Property PERPROD_OI() As String
        Get
            Return _PERPROD_OI
        End Get
        Set(ByVal value As String)
            _PERPROD_OI = value
            OnPropertyChanged("PERPROD_OI")
        End Set
    End Property
    Private _PERTRAT_OD As String
    Public Property PERTRAT_OD() As String
        Get
            Return _PERTRAT_OD
        End Get
        Set(ByVal value As String)
            _PERTRAT_OD = value
            OnPropertyChanged("PERTRAT_OD")
        End Set
    End Property
    Private _PERTRAT_OI As String
    Public Property PERTRAT_OI() As String
        Get
            Return _PERTRAT_OI
        End Get
        Set(ByVal value As String)
            _PERTRAT_OI = value
            OnPropertyChanged("PERTRAT_OI")
        End Set
    End Property
    Private _PERCOLO_OD As String
    Public Property PERCOLO_OD() As String
        Get
            Return _PERCOLO_OD
        End Get
        Set(ByVal value As String)
            _PERCOLO_OD = value
            OnPropertyChanged("PERCOLO_OD")
        End Set
    End Property
    Private _PERCOLO_OI As String
    Public Property PERCOLO_OI() As String
        Get
            Return _PERCOLO_OI
        End Get
        Set(ByVal value As String)
            _PERCOLO_OI = value
            OnPropertyChanged("PERCOLO_OI")
        End Set
    End Property
    Private _url_tracking As String
    Public Property url_tracking() As String
        Get
            Return _url_tracking
        End Get
        Set(ByVal value As String)
            _url_tracking = value
            ' The notification name keeps the lowercase spelling of url_tracking, so it matches
            ' the property exactly. A listener comparing names case-sensitively would not match an
            ' uppercase form.
            OnPropertyChanged("url_tracking")
        End Set
    End Property
    Private _ENVIO_USU As String
    Public Property ENVIO_USU() As String
        Get
            Return _ENVIO_USU
        End Get
        Set(ByVal value As String)
            _ENVIO_USU = value
            OnPropertyChanged("ENVIO_USU")
        End Set
    End Property
    ''' <summary>
    ''' NOMBRE and NOMBREPED are unrelated fields here. Assigning one leaves the other unchanged.
    ''' </summary>
    Private _NOMBRE As String
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal value As String)
            _NOMBRE = value
            OnPropertyChanged("NOMBRE")
        End Set
    End Property
    Private _NOMBREPED As String
    Public Property NOMBREPED() As String
        Get
            Return _NOMBREPED
        End Get
        Set(ByVal value As String)
            _NOMBREPED = value
            OnPropertyChanged("NOMBREPED")
        End Set
    End Property
    ''' <summary>
    ''' FECHA_TRATA_INICIO and NUEVA_FECHA_PREV default to Date.MinValue like the other dates. No
    ''' ordering between any of the Date properties is enforced, so NUEVA_FECHA_PREV may hold a date
    ''' before FECHA_REC.
    ''' </summary>
    Private _FECHA_TRATA_INICIO As Date
    Public Property FECHA_TRATA_INICIO() As Date
        Get
            Return _FECHA_TRATA_INICIO
        End Get
        Set(ByVal value As Date)
            _FECHA_TRATA_INICIO = value
            OnPropertyChanged("FECHA_TRATA_INICIO")
        End Set
    End Property
    Private _NUEVA_FECHA_PREV As Date
    Public Property NUEVA_FECHA_PREV() As Date
        Get
            Return _NUEVA_FECHA_PREV
        End Get
        Set(ByVal value As Date)
            _NUEVA_FECHA_PREV = value
            ' As with every setter here, the field is written before the notification, so a
            ' handler reacting to this change reads the new NUEVA_FECHA_PREV.
            OnPropertyChanged("NUEVA_FECHA_PREV")
        End Set
    End Property

End Class
End Namespace
