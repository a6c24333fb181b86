Namespace Estructuras
''' <summary>
''' Inherits Bindable and, unlike clsReceta which holds lists of this type, every setter here calls
''' OnPropertyChanged with the property name written as a literal. That literal must be renamed
''' together with its property because the compiler does not check it. No setter compares old and
''' new values, so reassigning the same value still makes the call.
''' </summary>
Public Class clsZES_CAB_FORMA
    Inherits Bindable

    Private _ORIGEN_DATOS As String
    Public Property ORIGEN_DATOS() As String
        Get
            Return _ORIGEN_DATOS
        End Get
        Set(ByVal value As String)
            _ORIGEN_DATOS = value
            OnPropertyChanged("ORIGEN_DATOS")
        End Set
    End Property
    ''' <summary>
    ''' The only Integer member, so it reads 0 on a new instance while the String members read
    ''' Nothing, and an unset value cannot be told apart from an explicit 0.
    ''' </summary>
    Private _FORMA_BASICA As Integer
    Public Property FORMA_BASICA() As Integer
        Get
            Return _FORMA_BASICA
        End Get
        Set(ByVal value As Integer)
            _FORMA_BASICA = value
            OnPropertyChanged("FORMA_BASICA")
        End Set
    End Property
    Private _TIPO_MONTURA As String
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            _TIPO_MONTURA = value
            OnPropertyChanged("TIPO_MONTURA")
        End Set
    End Property
    Private _BISEL As String
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            _BISEL = value
            OnPropertyChanged("BISEL")
        End Set
    End Property
    Private _ORIENTACION As String
    Public Property ORIENTACION() As String
        Get
            Return _ORIENTACION
        End Get
        Set(ByVal value As String)
            _ORIENTACION = value
            OnPropertyChanged("ORIENTACION")
        End Set
    End Property
    Private _CLAVEMONTURA As String
    Public Property CLAVEMONTURA() As String
        Get
            Return _CLAVEMONTURA
        End Get
        Set(ByVal value As String)
            _CLAVEMONTURA = value
            OnPropertyChanged("CLAVEMONTURA")
        End Set
    End Property
    Private _MARCA As String
    Public Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
            OnPropertyChanged("MARCA")
        End Set
    End Property
    Private _MODELO As String
    Public Property MODELO() As String
        Get
            Return _MODELO
        End Get
        Set(ByVal value As String)
            _MODELO = value
            OnPropertyChanged("MODELO")
        End Set
    End Property
    ''' <summary>
    ''' CALIBRE and PUENTE are stored as text, so there is no numeric parsing or range check, and
    ''' "52" and "52.0" remain different strings.
    ''' </summary>
    Private _CALIBRE As String
    Public Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            _CALIBRE = value
            OnPropertyChanged("CALIBRE")
        End Set
    End Property
    Private _PUENTE As String
    Public Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
            OnPropertyChanged("PUENTE")
        End Set
    End Property
    ''' <summary>
    ''' A separate field from PUENTE; setting PUENTE does not update it, so each keeps whatever was
    ''' last assigned to it.
    ''' </summary>
    Private _PUENTEORIG As String
    Public Property PUENTEORIG() As String
        Get
            Return _PUENTEORIG
        End Get
        Set(ByVal value As String)
            _PUENTEORIG = value
            OnPropertyChanged("PUENTEORIG")
        End Set
    End Property
    Private _TIPO_ALTURA As String
    Public Property TIPO_ALTURA() As String
        Get
            Return _TIPO_ALTURA
        End Get
        Set(ByVal value As String)
            _TIPO_ALTURA = value
            OnPropertyChanged("TIPO_ALTURA")
        End Set
    End Property
    ''' <summary>
    ''' Paired _OD and _OI properties are independent: assigning one side never changes the other,
    ''' and each raises its own notification.
    ''' </summary>
    Private _DIST_NP_OD As String
    Public Property DIST_NP_OD() As String
        Get
            Return _DIST_NP_OD
        End Get
        Set(ByVal value As String)
            _DIST_NP_OD = value
            OnPropertyChanged("DIST_NP_OD")
        End Set
    End Property
    Private _DIST_NP_OI As String
    Public Property DIST_NP_OI() As String
        Get
            Return _DIST_NP_OI
        End Get
        Set(ByVal value As String)
            _DIST_NP_OI = value
            OnPropertyChanged("DIST_NP_OI")
        End Set
    End Property
    Private _ALTURA_OD As String
    Public Property ALTURA_OD() As String
        Get
            Return _ALTURA_OD
        End Get
        Set(ByVal value As String)
            _ALTURA_OD = value
            OnPropertyChanged("ALTURA_OD")
        End Set
    End Property
    Private _ALTURA_OI As String
    Public Property ALTURA_OI() As String
        Get
            Return _ALTURA_OI
        End Get
        Set(ByVal value As String)
            _ALTURA_OI = value
            OnPropertyChanged("ALTURA_OI")
        End Set
    End Property
    ''' <summary>
    ''' Held apart from ALTURA_OD and ALTURA_OI and not derived from them here.
    ''' </summary>
    Private _ALT_BOX As String
    Public Property ALT_BOX() As String
        Get
            Return _ALT_BOX
        End Get
        Set(ByVal value As String)
            _ALT_BOX = value
            OnPropertyChanged("ALT_BOX")
        End Set
    End Property
    ''' <summary>
    ''' Free text; this class makes no link to clsTrazador.
    ''' </summary>
    Private _TIPO_TRZDR As String
    Public Property TIPO_TRZDR() As String
        Get
            Return _TIPO_TRZDR
        End Get
        Set(ByVal value As String)
            _TIPO_TRZDR = value
            OnPropertyChanged("TIPO_TRZDR")
        End Set
    End Property
    ''' <summary>
    ''' A String, so leading zeros are kept; parsing it to a number would drop them, turning "0123"
    ''' into 123.
    ''' </summary>
    Private _EAN11 As String
    Public Property EAN11() As String
        Get
            Return _EAN11
        End Get
        Set(ByVal value As String)
            _EAN11 = value
            OnPropertyChanged("EAN11")
        End Set
    End Property
    Private _BASEGAFA_OD As String
    Public Property BASEGAFA_OD() As String
        Get
            Return _BASEGAFA_OD
        End Get
        Set(ByVal value As String)
            _BASEGAFA_OD = value
            OnPropertyChanged("BASEGAFA_OD")
        End Set
    End Property
    Private _BASEGAFA_OI As String
    Public Property BASEGAFA_OI() As String
        Get
            Return _BASEGAFA_OI
        End Get
        Set(ByVal value As String)
            _BASEGAFA_OI = value
            OnPropertyChanged("BASEGAFA_OI")
        End Set
    End Property
    ''' <summary>
    ''' The four _CON_SIGNO values carry their sign inside the text, unlike clsZES_BASENOM, which
    ''' keeps the sign in its own field. TOT_CON_SIGNO is not computed from the other three here, so
    ''' it holds only what is assigned to it.
    ''' </summary>
    Private _TEMP_CON_SIGNO As String
    Public Property TEMP_CON_SIGNO() As String
        Get
            Return _TEMP_CON_SIGNO
        End Get
        Set(ByVal value As String)
            _TEMP_CON_SIGNO = value
            OnPropertyChanged("TEMP_CON_SIGNO")
        End Set
    End Property
    Private _SUP_CON_SIGNO As String
    Public Property SUP_CON_SIGNO() As String
        Get
            Return _SUP_CON_SIGNO
        End Get
        Set(ByVal value As String)
            _SUP_CON_SIGNO = value
            OnPropertyChanged("SUP_CON_SIGNO")
        End Set
    End Property
    Private _INF_CON_SIGNO As String
    Public Property INF_CON_SIGNO() As String
        Get
            Return _INF_CON_SIGNO
        End Get
        Set(ByVal value As String)
            _INF_CON_SIGNO = value
            OnPropertyChanged("INF_CON_SIGNO")
        End Set
    End Property
    Private _TOT_CON_SIGNO As String
    Public Property TOT_CON_SIGNO() As String
        Get
            Return _TOT_CON_SIGNO
        End Get
        Set(ByVal value As String)
            _TOT_CON_SIGNO = value
            OnPropertyChanged("TOT_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' Text field with notification like the rest; no format is checked.
    ''' </summary>
    Private _COLOR_TXT As String
    Public Property COLOR_TXT() As String
        Get
            Return _COLOR_TXT
        End Get
        Set(ByVal value As String)
            _COLOR_TXT = value
            OnPropertyChanged("COLOR_TXT")
        End Set
    End Property

End Class
End Namespace
