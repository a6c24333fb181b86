Namespace Estructuras
''' <summary>
''' Derives from Bindable. Each setter first writes the backing field and then calls
''' OnPropertyChanged with the property's own name. A listener that reads the property during the
''' notification therefore already sees the new value. This class calls it on every assignment,
''' without comparing against the old value.
''' </summary>
Public Class clsZFORMAS
    Inherits Bindable

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
            ' The literal passed to OnPropertyChanged must spell the property name exactly.
            ' Renaming a property without changing its literal would send notifications under the
            ' old name.
            OnPropertyChanged("MANDT")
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
    Private _OT As String
    Public Property OT() As String
        Get
            Return _OT
        End Get
        Set(ByVal value As String)
            _OT = value
            OnPropertyChanged("OT")
        End Set
    End Property
    Private _LENTE As String
    Public Property LENTE() As String
        Get
            Return _LENTE
        End Get
        Set(ByVal value As String)
            _LENTE = value
            OnPropertyChanged("LENTE")
        End Set
    End Property
    Private _TIPOPUNTOS As String
    Public Property TIPOPUNTOS() As String
        Get
            Return _TIPOPUNTOS
        End Get
        Set(ByVal value As String)
            _TIPOPUNTOS = value
            OnPropertyChanged("TIPOPUNTOS")
        End Set
    End Property
    ''' <summary>
    ''' PUENTE and TIPO_MONTU have the same names as properties of clsZGAFAS, but the two classes
    ''' keep separate fields, and nothing here copies values between them.
    ''' </summary>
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
    Private _DIST_NP As String
    Public Property DIST_NP() As String
        Get
            Return _DIST_NP
        End Get
        Set(ByVal value As String)
            _DIST_NP = value
            OnPropertyChanged("DIST_NP")
        End Set
    End Property
    Private _TIPO_ALTUR As String
    Public Property TIPO_ALTUR() As String
        Get
            Return _TIPO_ALTUR
        End Get
        Set(ByVal value As String)
            _TIPO_ALTUR = value
            OnPropertyChanged("TIPO_ALTUR")
        End Set
    End Property
    ''' <summary>
    ''' ALTURA, ALTURABOX and ANCHURABOX are strings, so a value such as "32.5" is kept as typed. No
    ''' range or decimal-separator check happens on set, and any arithmetic needs the caller to
    ''' parse first.
    ''' </summary>
    Private _ALTURA As String
    Public Property ALTURA() As String
        Get
            Return _ALTURA
        End Get
        Set(ByVal value As String)
            _ALTURA = value
            OnPropertyChanged("ALTURA")
        End Set
    End Property
    Private _ALTURABOX As String
    Public Property ALTURABOX() As String
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal value As String)
            _ALTURABOX = value
            OnPropertyChanged("ALTURABOX")
        End Set
    End Property
    Private _ANCHURABOX As String
    Public Property ANCHURABOX() As String
        Get
            Return _ANCHURABOX
        End Get
        Set(ByVal value As String)
            _ANCHURABOX = value
            OnPropertyChanged("ANCHURABOX")
        End Set
    End Property
    Private _TIPO_MONTU As String
    Public Property TIPO_MONTU() As String
        Get
            Return _TIPO_MONTU
        End Get
        Set(ByVal value As String)
            _TIPO_MONTU = value
            OnPropertyChanged("TIPO_MONTU")
        End Set
    End Property
    ''' <summary>
    ''' NUMPUNTOS and LONGITUD are the only Integer properties in this class. They start at 0 rather
    ''' than Nothing, so an unset value cannot be told apart from a real zero.
    ''' </summary>
    Private _NUMPUNTOS As Integer
    Public Property NUMPUNTOS() As Integer
        Get
            Return _NUMPUNTOS
        End Get
        Set(ByVal value As Integer)
            _NUMPUNTOS = value
            OnPropertyChanged("NUMPUNTOS")
        End Set
    End Property
    Private _ZPRECISION As String
    Public Property ZPRECISION() As String
        Get
            Return _ZPRECISION
        End Get
        Set(ByVal value As String)
            _ZPRECISION = value
            OnPropertyChanged("ZPRECISION")
        End Set
    End Property
    Private _ORIGEN As String
    Public Property ORIGEN() As String
        Get
            Return _ORIGEN
        End Get
        Set(ByVal value As String)
            _ORIGEN = value
            OnPropertyChanged("ORIGEN")
        End Set
    End Property
    Private _MARGEN As String
    Public Property MARGEN() As String
        Get
            Return _MARGEN
        End Get
        Set(ByVal value As String)
            _MARGEN = value
            OnPropertyChanged("MARGEN")
        End Set
    End Property
    ''' <summary>
    ''' LONGITUD is only stored. Nothing in this class compares it with the length of PUNTOS or any
    ''' other string, so a mismatch between them is accepted.
    ''' </summary>
    Private _LONGITUD As Integer
    Public Property LONGITUD() As Integer
        Get
            Return _LONGITUD
        End Get
        Set(ByVal value As Integer)
            _LONGITUD = value
            OnPropertyChanged("LONGITUD")
        End Set
    End Property
    ''' <summary>
    ''' PUNTOS is a single string, independent of NUMPUNTOS. Setting one never updates the other, so
    ''' any agreement between them is up to the code that fills the object.
    ''' </summary>
    Private _PUNTOS As String
    Public Property PUNTOS() As String
        Get
            Return _PUNTOS
        End Get
        Set(ByVal value As String)
            _PUNTOS = value
            OnPropertyChanged("PUNTOS")
        End Set
    End Property
    ''' <summary>
    ''' BASEGAFA follows the same store-then-notify order as the others. Like every String property
    ''' here, it is Nothing until assigned.
    ''' </summary>
    Private _BASEGAFA As String
    Public Property BASEGAFA() As String
        Get
            Return _BASEGAFA
        End Get
        Set(ByVal value As String)
            _BASEGAFA = value
            OnPropertyChanged("BASEGAFA")
        End Set
    End Property

End Class
End Namespace
