Namespace Estructuras
''' <summary>
''' Uses the same notify-on-set pattern as the input structure, but its backing fields have no
''' initialiser. Every string therefore reads as Nothing until assigned, and code reading a fresh
''' instance must handle Nothing rather than "".
''' </summary>
Public Class clsZES_OJO_OUTPUT
    Inherits Bindable

    ''' <summary>
    ''' Can be set through the property, which raises "ZOJO", or through the one-argument
    ''' constructor, which writes this field directly.
    ''' </summary>
    Private _ZOJO As String
    Public Property ZOJO() As String
        Get
            Return _ZOJO
        End Get
        Set(ByVal value As String)
            _ZOJO = value
            OnPropertyChanged("ZOJO")
        End Set
    End Property
    Private _JER_EDI_INET As String
    Public Property JER_EDI_INET() As String
        Get
            Return _JER_EDI_INET
        End Get
        Set(ByVal value As String)
            _JER_EDI_INET = value
            OnPropertyChanged("JER_EDI_INET")
        End Set
    End Property
    Private _DIAMETRO As String
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
            OnPropertyChanged("DIAMETRO")
        End Set
    End Property
    Private _SERVICIO As String
    Public Property SERVICIO() As String
        Get
            Return _SERVICIO
        End Get
        Set(ByVal value As String)
            _SERVICIO = value
            OnPropertyChanged("SERVICIO")
        End Set
    End Property
    ''' <summary>
    ''' ESP_CTRO, ESP_MIN and the text fields below are stored as given; this class computes none of
    ''' them from the other fields.
    ''' </summary>
    Private _ESP_CTRO As String
    Public Property ESP_CTRO() As String
        Get
            Return _ESP_CTRO
        End Get
        Set(ByVal value As String)
            _ESP_CTRO = value
            OnPropertyChanged("ESP_CTRO")
        End Set
    End Property
    Private _ESP_MIN As String
    Public Property ESP_MIN() As String
        Get
            Return _ESP_MIN
        End Get
        Set(ByVal value As String)
            _ESP_MIN = value
            OnPropertyChanged("ESP_MIN")
        End Set
    End Property
    Private _F1 As String
    Public Property F1() As String
        Get
            Return _F1
        End Get
        Set(ByVal value As String)
            _F1 = value
            OnPropertyChanged("F1")
        End Set
    End Property
    Private _F2 As String
    Public Property F2() As String
        Get
            Return _F2
        End Get
        Set(ByVal value As String)
            _F2 = value
            OnPropertyChanged("F2")
        End Set
    End Property
    Private _TXT_LENT As String
    Public Property TXT_LENT() As String
        Get
            Return _TXT_LENT
        End Get
        Set(ByVal value As String)
            _TXT_LENT = value
            OnPropertyChanged("TXT_LENT")
        End Set
    End Property
    Private _TXT_TRAT As String
    Public Property TXT_TRAT() As String
        Get
            Return _TXT_TRAT
        End Get
        Set(ByVal value As String)
            _TXT_TRAT = value
            OnPropertyChanged("TXT_TRAT")
        End Set
    End Property
    Private _TXT_SUPL As String
    Public Property TXT_SUPL() As String
        Get
            Return _TXT_SUPL
        End Get
        Set(ByVal value As String)
            _TXT_SUPL = value
            OnPropertyChanged("TXT_SUPL")
        End Set
    End Property
    Private _TAL_SECUENCIA As String
    Public Property TAL_SECUENCIA() As String
        Get
            Return _TAL_SECUENCIA
        End Get
        Set(ByVal value As String)
            _TAL_SECUENCIA = value
            OnPropertyChanged("TAL_SECUENCIA")
        End Set
    End Property
    Private _TAL_PUNTOS As String
    Public Property TAL_PUNTOS() As String
        Get
            Return _TAL_PUNTOS
        End Get
        Set(ByVal value As String)
            _TAL_PUNTOS = value
            OnPropertyChanged("TAL_PUNTOS")
        End Set
    End Property
    ''' <summary>
    ''' ADIC_POSX and ADIC_POSY are separate fields; nothing here requires both to be set together.
    ''' </summary>
    Private _ADIC_POSX As String
    Public Property ADIC_POSX() As String
        Get
            Return _ADIC_POSX
        End Get
        Set(ByVal value As String)
            _ADIC_POSX = value
            OnPropertyChanged("ADIC_POSX")
        End Set
    End Property
    Private _ADIC_POSY As String
    Public Property ADIC_POSY() As String
        Get
            Return _ADIC_POSY
        End Get
        Set(ByVal value As String)
            _ADIC_POSY = value
            OnPropertyChanged("ADIC_POSY")
        End Set
    End Property
    ''' <summary>
    ''' The _CTRL values are plain text and are not compared with any other field in this class.
    ''' </summary>
    Private _ESF_CTRL As String
    Public Property ESF_CTRL() As String
        Get
            Return _ESF_CTRL
        End Get
        Set(ByVal value As String)
            _ESF_CTRL = value
            OnPropertyChanged("ESF_CTRL")
        End Set
    End Property
    Private _CIL_CTRL As String
    Public Property CIL_CTRL() As String
        Get
            Return _CIL_CTRL
        End Get
        Set(ByVal value As String)
            _CIL_CTRL = value
            OnPropertyChanged("CIL_CTRL")
        End Set
    End Property
    Private _EJE_CTRL As String
    Public Property EJE_CTRL() As String
        Get
            Return _EJE_CTRL
        End Get
        Set(ByVal value As String)
            _EJE_CTRL = value
            OnPropertyChanged("EJE_CTRL")
        End Set
    End Property
    Private _ADI_CTRL As String
    Public Property ADI_CTRL() As String
        Get
            Return _ADI_CTRL
        End Get
        Set(ByVal value As String)
            _ADI_CTRL = value
            OnPropertyChanged("ADI_CTRL")
        End Set
    End Property
    ''' <summary>
    ''' RADIO and ANGULO are stored independently, each with its own notification name.
    ''' </summary>
    Private _RADIO As String
    Public Property RADIO() As String
        Get
            Return _RADIO
        End Get
        Set(ByVal value As String)
            _RADIO = value
            OnPropertyChanged("RADIO")
        End Set
    End Property
    Private _ANGULO As String
    Public Property ANGULO() As String
        Get
            Return _ANGULO
        End Get
        Set(ByVal value As String)
            _ANGULO = value
            OnPropertyChanged("ANGULO")
        End Set
    End Property
    ''' <summary>Where the gifts of a product change offered for a promotion are shown.</summary>
    Public Property URL_CAMB As String
    ''' <summary>
    ''' Required because declaring the one-argument constructor removes the implicit parameterless
    ''' one; it leaves every field Nothing. URL_CAMB above is auto-implemented, so unlike the other
    ''' properties, assigning it raises no OnPropertyChanged.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' An empty output record for one eye ("D" right, "I" left).
    ''' </summary>
    Public Sub New(ByVal ZOJO As String)
        ' Writes the backing field, not the property, so construction raises no "ZOJO"
        ' notification; every other field stays Nothing.
        _ZOJO = ZOJO
    End Sub

End Class
End Namespace
