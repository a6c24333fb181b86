
''' <summary>
''' A bindable record that holds one row of detail data as text fields. Each property only reads or
''' writes its own backing field, and no setter calls OnPropertyChanged. Edits made through these
''' setters therefore raise no change notification from this class. The fields have no initializer
''' and the constructor is empty, so every value stays Nothing until set. Every value, PUNTOS and
''' IMPORTE included, is a String, so callers do any parsing or formatting.
''' </summary>
Public Class clsDetallePuntosBonoIM
    Inherits Bindable


    Private _CLIENTE As String

    Private _BONO As String

    Private _JERGA_EDI As String

    Private _PUNTOS As String

    Private _IMPORTE As String

    Private _DESC_EDI As String

    Public Sub New()

    End Sub

    Public Property BONO() As String
        Get
            Return _BONO
        End Get
        Set(value As String)
            _BONO = value
        End Set
    End Property

    Public Property JERGA_EDI() As String
        Get
            Return _JERGA_EDI
        End Get
        Set(value As String)
            _JERGA_EDI = value
        End Set
    End Property

    Public Property PUNTOS() As String
        Get
            Return _PUNTOS
        End Get
        Set(value As String)
            _PUNTOS = value
        End Set
    End Property

    Public Property IMPORTE() As String
        Get
            Return _IMPORTE
        End Get
        Set(value As String)
            _IMPORTE = value
        End Set
    End Property

    Public Property DESC_EDI() As String
        Get
            Return _DESC_EDI
        End Get
        Set(value As String)
            _DESC_EDI = value
        End Set
    End Property

    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(value As String)
            _CLIENTE = value
        End Set
    End Property


End Class
