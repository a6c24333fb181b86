' Holds one tracer reading for a job: identification text, the reading date as text, the tracer ID
' and serial number, box and bridge dimensions, and the traced point data in original, calculated
' and hexadecimal forms. Nearly everything is stored as String, without parsing or validation.
' Only NUMERO_PUNTOS and PUNTOS_HEX raise OnPropertyChanged through Bindable, so bindings refresh
' only when those two change; the other values are seen only on re-read.
Namespace EntidadesAlroza
Public Class clsLecturasTrazador
    Inherits Bindable
    ''' <summary>
    ''' ID_JOB and JOB are separate values; nothing here links one to the other or derives one from
    ''' the other.
    ''' </summary>
    Private _IdJOB As String

    Public Property ID_JOB() As String
        Get
            Return _IdJOB
        End Get
        Set(ByVal value As String)
            _IdJOB = value
        End Set
    End Property
    Private _JOB As String
    Public Property JOB() As String
        Get
            Return _JOB
        End Get
        Set(ByVal value As String)
            _JOB = value
        End Set
    End Property
    ''' <summary>
    ''' FECHA is text here, not a Date, so any format is accepted, and comparing two values compares
    ''' characters rather than dates.
    ''' </summary>
    Private _Fecha As String
    Public Property FECHA() As String
        Get
            Return _Fecha
        End Get
        Set(ByVal value As String)
            _Fecha = value
        End Set
    End Property

    Private _Trazador As String
    Public Property TRAZADOR() As String
        Get
            Return _Trazador
        End Get
        Set(ByVal value As String)
            _Trazador = value
        End Set
    End Property

    Private _Circunferencia As String
    Public Property CIRCUNFERENCIA() As String
        Get
            Return _Circunferencia
        End Get
        Set(ByVal value As String)
            _Circunferencia = value
        End Set
    End Property

    Private _Lente As String
    Public Property LENTE() As String
        Get
            Return _Lente
        End Get
        Set(ByVal value As String)
            _Lente = value
        End Set
    End Property

    Private _TipoPuntos As String
    Public Property TIPO_PUNTOS() As String
        Get
            Return _TipoPuntos
        End Get
        Set(ByVal value As String)
            _TipoPuntos = value
        End Set
    End Property
    Private _Puente As String
    Public Property PUENTE() As String
        Get
            Return _Puente
        End Get
        Set(ByVal value As String)
            _Puente = value
        End Set
    End Property
    Private _AlturaBOX As String
    Public Property ALTURA_BOX() As String
        Get
            Return _AlturaBOX
        End Get
        Set(ByVal value As String)
            _AlturaBOX = value
        End Set
    End Property
    Private _AnchuraBOX As String
    Public Property ANCHURA_BOX() As String
        Get
            Return _AnchuraBOX
        End Get
        Set(ByVal value As String)
            _AnchuraBOX = value
        End Set
    End Property

    ''' <summary>
    ''' NUMERO_PUNTOS is set independently of the point strings. Nothing counts the points in
    ''' PUNTOS_ORIGINALES or PUNTOS_HEX, so a caller that changes one must also set the other to
    ''' keep them consistent.
    ''' </summary>
    Private _NumeroPuntos As Integer
    Public Property NUMERO_PUNTOS() As Integer
        Get
            Return _NumeroPuntos
        End Get
        Set(ByVal value As Integer)
            _NumeroPuntos = value
            ' The string passed must match the property name exactly; renaming the property
            ' without updating this literal stops bound views from refreshing.
            OnPropertyChanged("NUMERO_PUNTOS")
        End Set
    End Property

    Private _Longitud As Integer
    Public Property LONGITUD() As Integer
        Get
            Return _Longitud
        End Get
        Set(ByVal value As Integer)
            _Longitud = value
        End Set
    End Property

    ''' <summary>
    ''' The point strings and the two text fields after them start as empty strings rather than
    ''' Nothing, so string operations on a fresh instance work without a null check.
    ''' </summary>
    Private _PuntosOriginales As String = ""
    Public Property PUNTOS_ORIGINALES() As String
        Get
            Return _PuntosOriginales

        End Get
        Set(ByVal value As String)
            _PuntosOriginales = value
        End Set
    End Property
    Private _PuntosCalculados As String = ""
    Public Property PUNTOS_CALCULADOS() As String
        Get
            Return _PuntosCalculados

        End Get
        Set(ByVal value As String)
            _PuntosCalculados = value
        End Set
    End Property
    Private _PuntosHEX As String = ""
    Public Property PUNTOS_HEX() As String
        Get
            Return _PuntosHEX
        End Get
        Set(ByVal value As String)
            _PuntosHEX = value

            ' Raised after the field is stored, so a handler that reads PUNTOS_HEX sees the new
            ' value.
            OnPropertyChanged("PUNTOS_HEX")
        End Set
    End Property
    Private _ZPrecision As String = ""
    Public Property ZPRECISION() As String
        Get
            Return _ZPrecision
        End Get
        Set(ByVal value As String)
            _ZPrecision = value
        End Set
    End Property
    Private _Margen As String = ""
    Public Property MARGEN() As String
        Get
            Return _Margen
        End Get
        Set(ByVal value As String)
            _Margen = value
        End Set
    End Property

    Private _IDTrazador As Integer

    Public Property IDTrazador() As Integer
        Get
            Return _IDTrazador
        End Get
        Set(ByVal value As Integer)
            _IDTrazador = value
        End Set
    End Property
    ''' <summary>
    ''' BASEGAFA starts as "?" instead of empty or Nothing, so an unset value can be told apart from
    ''' one that was explicitly cleared.
    ''' </summary>
    Private _BaseGafa As String = "?"

    Public Property BASEGAFA() As String
        Get
            Return _BaseGafa
        End Get
        Set(ByVal value As String)
            _BaseGafa = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for SN; it has no initializer, so SN reads Nothing until set.
    ''' </summary>
    Private _SerialNumber As String

    Public Property SN() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal value As String)
            _SerialNumber = value
        End Set
    End Property


End Class
End Namespace
