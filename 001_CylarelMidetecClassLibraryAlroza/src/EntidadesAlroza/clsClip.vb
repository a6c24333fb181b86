Namespace EntidadesAlroza
''' <summary>
''' One clip line. It inherits Bindable, so each setter stores the value and then notifies with the
''' property's own name; two lines with equal values are still different objects, because Equals is
''' not overridden.
''' </summary>
Public Class clsClip
    Inherits Bindable

    ''' <summary>
    ''' codigoEAN is text, so leading zeros are kept; a numeric type would drop them.
    ''' </summary>
    Private _codigoEAN As String
    Public Property codigoEAN() As String
        Get
            Return _codigoEAN
        End Get
        Set(ByVal value As String)
            _codigoEAN = value
            OnPropertyChanged("codigoEAN")
        End Set
    End Property
    Private _marca As String
    Public Property marca() As String
        Get
            Return _marca
        End Get
        Set(ByVal value As String)
            _marca = value
            OnPropertyChanged("marca")
        End Set
    End Property
    Private _modelo As String
    Public Property modelo() As String
        Get
            Return _modelo
        End Get
        Set(ByVal value As String)
            _modelo = value
            OnPropertyChanged("modelo")
        End Set
    End Property
    Private _color As String
    Public Property color() As String
        Get
            Return _color
        End Get
        Set(ByVal value As String)
            _color = value
            OnPropertyChanged("color")
        End Set
    End Property
    Private _calibre As String
    Public Property calibre() As String
        Get
            Return _calibre
        End Get
        Set(ByVal value As String)
            _calibre = value
            OnPropertyChanged("calibre")
        End Set
    End Property
    ''' <summary>
    ''' cantidad and existencias are Integers that start at 0, and nothing here compares them. A
    ''' line can hold a cantidad above existencias without any error from this class, and negative
    ''' values are accepted as well.
    ''' </summary>
    Private _cantidad As Integer
    Public Property cantidad() As Integer
        Get
            Return _cantidad
        End Get
        Set(ByVal value As Integer)
            _cantidad = value
            OnPropertyChanged("cantidad")
        End Set
    End Property
    Private _existencias As Integer
    Public Property existencias() As Integer
        Get
            Return _existencias
        End Get
        Set(ByVal value As Integer)
            _existencias = value
            OnPropertyChanged("existencias")
        End Set
    End Property
    ''' <summary>
    ''' mensaje is only stored; no member in this class sets it from cantidad or existencias.
    ''' </summary>
    Private _mensaje As String
    Public Property mensaje() As String
        Get
            Return _mensaje
        End Get
        Set(ByVal value As String)
            _mensaje = value
            OnPropertyChanged("mensaje")
        End Set
    End Property

End Class
End Namespace
