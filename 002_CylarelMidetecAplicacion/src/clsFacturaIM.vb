''' <summary>
''' A bindable record of thirteen text fields and one Boolean flag, filled by callers and shown
''' through data binding. Every String field starts as "" rather than Nothing, so a freshly created
''' instance binds as blank text and string comparisons on it need no null check. All amounts and
''' the date are kept as text, and the class computes and checks nothing between NETO, IVA, IMPORTE,
''' BRUTO and DTO, so any consistency among them is left to whoever fills them. Only SELECCION
''' raises a change notification, through OnPropertyChanged, which lets a view follow selection
''' toggled from code, while changes to the other properties raise none from this class. The setter
''' notifies even when the new value equals the old one. The name passed to OnPropertyChanged is a
''' literal, so renaming the property without changing that string stops the notification from
''' matching the property name.
''' </summary>
Public Class clsFacturaIM
    Inherits Bindable


    Private _FACTURA As String = ""

    Private _ORGANIZACION_VENTAS As String = ""

    Private _CANAL_DISTRIBUCION As String = ""

    Private _SECTOR As String = ""

    Private _SOLICITANTE As String = ""

    Private _PAGADOR As String = ""

    Private _TIPO_FACTURA As String = ""

    Private _FECHA_FACTURA As String = ""

    Private _NETO As String = ""

    Private _IVA As String = ""

    Private _IMPORTE As String = ""

    Private _BRUTO As String = ""

    Private _DTO As String = ""

    Private _SELECCION As Boolean = False


    Public Property FACTURA() As String
        Get
            Return _FACTURA
        End Get
        Set(value As String)
            _FACTURA = value
        End Set
    End Property

    Public Property ORGANIZACION_VENTAS() As String
        Get
            Return _ORGANIZACION_VENTAS
        End Get
        Set(value As String)
            _ORGANIZACION_VENTAS = value
        End Set
    End Property

    Public Property CANAL_DISTRIBUCION() As String
        Get
            Return _CANAL_DISTRIBUCION
        End Get
        Set(value As String)
            _CANAL_DISTRIBUCION = value
        End Set
    End Property

    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(value As String)
            _SECTOR = value
        End Set
    End Property

    Public Property SOLICITANTE() As String
        Get
            Return _SOLICITANTE
        End Get
        Set(value As String)
            _SOLICITANTE = value
        End Set
    End Property

    Public Property PAGADOR() As String
        Get
            Return _PAGADOR
        End Get
        Set(value As String)
            _PAGADOR = value
        End Set
    End Property

    Public Property TIPO_FACTURA() As String
        Get
            Return _TIPO_FACTURA
        End Get
        Set(value As String)
            _TIPO_FACTURA = value
        End Set
    End Property

    Public Property FECHA_FACTURA() As String
        Get
            Return _FECHA_FACTURA
        End Get
        Set(value As String)
            _FECHA_FACTURA = value
        End Set
    End Property

    Public Property NETO() As String
        Get
            Return _NETO
        End Get
        Set(value As String)
            _NETO = value
        End Set
    End Property

    Public Property IVA() As String
        Get
            Return _IVA
        End Get
        Set(value As String)
            _IVA = value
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

    Public Property BRUTO() As String
        Get
            Return _BRUTO
        End Get
        Set(value As String)
            _BRUTO = value
        End Set
    End Property

    Public Property DTO() As String
        Get
            Return _DTO
        End Get
        Set(value As String)
            _DTO = value
        End Set
    End Property

    Public Property SELECCION() As Boolean
        Get
            Return _SELECCION
        End Get
        Set(value As Boolean)
            _SELECCION = value
            OnPropertyChanged("SELECCION")
        End Set
    End Property

End Class
