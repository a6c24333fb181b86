' Stores one measurement reading for a job: identifying text, a date, a numeric tracer ID, per-eye
' fitting measurements, frame dimensions, angles and an image as raw bytes. The class derives from
' Bindable, yet none of its setters calls OnPropertyChanged, so bindings are not told of changes
' and see values only when they re-read them. Every property is a direct pass-through with no
' range checks. Numeric properties start at zero and Fecha at Date's default value until assigned.
Namespace EntidadesAlroza
Public Class clsLecturaJalmeNia
    Inherits Bindable
    ''' <summary>
    ''' Backing field for ID_JOB; the field and property names differ, so a search for one name does
    ''' not find the other.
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
    Private _Identificador As String
    Public Property Identificador() As String
        Get
            Return _Identificador
        End Get
        Set(ByVal value As String)
            _Identificador = value
        End Set
    End Property
    Private _tipoAparato As String
    Public Property tipoAparato() As String
        Get
            Return _tipoAparato
        End Get
        Set(ByVal value As String)
            _tipoAparato = value
        End Set
    End Property
    Private _OMA As String
    Public Property OMA() As String
        Get
            Return _OMA
        End Get
        Set(ByVal value As String)
            _OMA = value
        End Set
    End Property
    ''' <summary>
    ''' Fecha is a Date value type, so an unset reading returns Date's default, midnight on 1
    ''' January of year 1, rather than Nothing.
    ''' </summary>
    Private _Fecha As Date
    Public Property Fecha() As Date
        Get
            Return _Fecha
        End Get
        Set(ByVal value As Date)
            _Fecha = value
        End Set
    End Property

    Private _Referencia As String
    Public Property Referencia() As String
        Get
            Return _Referencia
        End Get
        Set(ByVal value As String)
            _Referencia = value
        End Set
    End Property
    Private _Nombre As String
    Public Property Nombre() As String
        Get
            Return _Nombre
        End Get
        Set(ByVal value As String)
            _Nombre = value
        End Set
    End Property
    ''' <summary>
    ''' Integer tracer identifier; an unset value reads as 0.
    ''' </summary>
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
    ''' Measurements from here on are Decimal, so values such as 31.5 keep their exact decimal
    ''' digits. Each _OD/_OI pair is stored separately, and nothing checks that the two sides agree
    ''' or that they relate to Dist_interpupilar.
    ''' </summary>
    Private _Dist_interpupilar As Decimal
    Public Property Dist_interpupilar() As Decimal
        Get
            Return _Dist_interpupilar
        End Get
        Set(ByVal value As Decimal)
            _Dist_interpupilar = value
        End Set
    End Property
    Private _DNP_OD As Decimal
    Public Property DNP_OD() As Decimal
        Get
            Return _DNP_OD
        End Get
        Set(ByVal value As Decimal)
            _DNP_OD = value
        End Set
    End Property
    Private _DNP_OI As Decimal
    Public Property DNP_OI() As Decimal
        Get
            Return _DNP_OI
        End Get
        Set(ByVal value As Decimal)
            _DNP_OI = value
        End Set
    End Property
    Private _Altura_Montaje_OD As Decimal
    Public Property Altura_Montaje_OD() As Decimal
        Get
            Return _Altura_Montaje_OD
        End Get
        Set(ByVal value As Decimal)
            _Altura_Montaje_OD = value
        End Set
    End Property
    Private _Altura_Montaje_OI As Decimal
    Public Property Altura_Montaje_OI() As Decimal
        Get
            Return _Altura_Montaje_OI
        End Get
        Set(ByVal value As Decimal)
            _Altura_Montaje_OI = value
        End Set
    End Property
    ''' <summary>
    ''' Diametro is kept as a String, unlike the neighbouring Decimal measurements, so any text is
    ''' accepted and numeric use needs a conversion by the caller.
    ''' </summary>
    Private _Diametro As String
    Public Property Diametro() As String
        Get
            Return _Diametro
        End Get
        Set(ByVal value As String)
            _Diametro = value
        End Set
    End Property
    Private _Distancia_Vertice_OD As Decimal
    Public Property Distancia_Vertice_OD() As Decimal
        Get
            Return _Distancia_Vertice_OD
        End Get
        Set(ByVal value As Decimal)
            _Distancia_Vertice_OD = value
        End Set
    End Property
    Private _Distancia_Vertice_OI As Decimal
    Public Property Distancia_Vertice_OI() As Decimal
        Get
            Return _Distancia_Vertice_OI
        End Get
        Set(ByVal value As Decimal)
            _Distancia_Vertice_OI = value
        End Set
    End Property
    ''' <summary>
    ''' The field name has no side suffix while the property is Altura_pasillo_OD, and this class
    ''' has no matching _OI property for it.
    ''' </summary>
    Private _Altura_pasillo As Decimal
    Public Property Altura_pasillo_OD() As Decimal
        Get
            Return _Altura_pasillo
        End Get
        Set(ByVal value As Decimal)
            _Altura_pasillo = value
        End Set
    End Property
    Private _Calibre As Decimal
    Public Property Calibre() As Decimal
        Get
            Return _Calibre
        End Get
        Set(ByVal value As Decimal)
            _Calibre = value
        End Set
    End Property
    Private _Puente As Decimal
    Public Property Puente() As Decimal
        Get
            Return _Puente
        End Get
        Set(ByVal value As Decimal)
            _Puente = value
        End Set
    End Property

    Private _AlturaBoxing As Decimal
    Public Property AlturaBoxing() As Decimal
        Get
            Return _AlturaBoxing
        End Get
        Set(ByVal value As Decimal)
            _AlturaBoxing = value
        End Set
    End Property
    Private _Curva_Base As Decimal
    Public Property Curva_Base() As Decimal
        Get
            Return _Curva_Base
        End Get
        Set(ByVal value As Decimal)
            _Curva_Base = value
        End Set
    End Property
    ''' <summary>
    ''' Both angles are Integer, so only whole degrees can be stored.
    ''' </summary>
    Private _AnguloPantoscopico As Integer
    Public Property AnguloPantoscopico() As Integer
        Get
            Return _AnguloPantoscopico
        End Get
        Set(ByVal value As Integer)
            _AnguloPantoscopico = value
        End Set
    End Property
    Private _Angulo_envolvencia As Integer
    Public Property Angulo_envolvencia() As Integer
        Get
            Return _Angulo_envolvencia
        End Get
        Set(ByVal value As Integer)
            _Angulo_envolvencia = value
        End Set
    End Property
    ''' <summary>
    ''' Imagen stores and returns the array reference itself, not a copy. Changing the bytes through
    ''' the caller's array or through the returned one therefore changes the content held by this
    ''' object. It is Nothing until set.
    ''' </summary>
    Private _Imagen As Byte()
    Public Property Imagen() As Byte()
        Get
            Return _Imagen
        End Get
        Set(ByVal value As Byte())
            _Imagen = value
        End Set
    End Property
End Class
End Namespace
