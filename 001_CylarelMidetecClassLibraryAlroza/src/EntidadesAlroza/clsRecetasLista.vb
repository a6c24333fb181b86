Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Inherits Bindable but, as in clsReceta, its setters only store values and never call
''' OnPropertyChanged. REFCLI, PROD and the FECHA_REC properties carry the same names as in
''' clsPedidosLista, but here they are plain storage with no notification.
''' </summary>
Public Class clsRecetasLista
    Inherits Bindable

    ''' <summary>
    ''' Stored unmodified and Nothing until assigned.
    ''' </summary>
    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property
    Private _ORG_VENTA As String
    Public Property ORG_VENTA() As String
        Get
            Return _ORG_VENTA
        End Get
        Set(ByVal value As String)
            _ORG_VENTA = value
        End Set
    End Property
    Private _CANAL_DIST As String
    Public Property CANAL_DIST() As String
        Get
            Return _CANAL_DIST
        End Get
        Set(ByVal value As String)
            _CANAL_DIST = value
        End Set
    End Property
    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
        End Set
    End Property
    Private _REFCLI As String
    Public Property REFCLI() As String
        Get
            Return _REFCLI
        End Get
        Set(ByVal value As String)
            _REFCLI = value
        End Set
    End Property
    Private _PROD As String
    Public Property PROD() As String
        Get
            Return _PROD
        End Get
        Set(ByVal value As String)
            _PROD = value
        End Set
    End Property
    ''' <summary>
    ''' Dates are held as strings in three independent low/high pairs; neither a format nor an order
    ''' between LOW and HI is enforced.
    ''' </summary>
    Private _FECHA_REC_LOW As String
    Public Property FECHA_REC_LOW() As String
        Get
            Return _FECHA_REC_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC_LOW = value
        End Set
    End Property
    Private _FECHA_REC_HI As String
    Public Property FECHA_REC_HI() As String
        Get
            Return _FECHA_REC_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC_HI = value
        End Set
    End Property
    Private _FECHA_REC1_LOW As String
    Public Property FECHA_REC1_LOW() As String
        Get
            Return _FECHA_REC1_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC1_LOW = value
        End Set
    End Property
    Private _FECHA_REC1_HI As String
    Public Property FECHA_REC1_HI() As String
        Get
            Return _FECHA_REC1_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC1_HI = value
        End Set
    End Property
    Private _FECHA_REC2_LOW As String
    Public Property FECHA_REC2_LOW() As String
        Get
            Return _FECHA_REC2_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC2_LOW = value
        End Set
    End Property
    Private _FECHA_REC2_HI As String
    Public Property FECHA_REC2_HI() As String
        Get
            Return _FECHA_REC2_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC2_HI = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty list. Assigning through the setter swaps in the caller's reference, so
    ''' later changes the caller makes to that list show up here too.
    ''' </summary>
    Private _listRECETAS As New List(Of clsZSS_RCTA_HD)
    Public Property listRECETAS() As List(Of clsZSS_RCTA_HD)
        Get
            Return _listRECETAS
        End Get
        Set(ByVal value As List(Of clsZSS_RCTA_HD))
            _listRECETAS = value
        End Set
    End Property

End Class
End Namespace
