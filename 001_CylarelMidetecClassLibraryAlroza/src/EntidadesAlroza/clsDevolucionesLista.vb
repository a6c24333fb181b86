Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Carries the filters of a list query on its scalar members and the rows found in
''' listDEVOLUCIONES. Like clsDevolucion, it inherits Bindable but its setters raise no change
''' notification.
''' </summary>
Public Class clsDevolucionesLista
    Inherits Bindable

    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
        End Set
    End Property
    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
        End Set
    End Property
    Private _SPART As String
    Public Property SPART() As String
        Get
            Return _SPART
        End Get
        Set(ByVal value As String)
            _SPART = value
        End Set
    End Property
    Private _VBELN As String
    Public Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal value As String)
            _VBELN = value
        End Set
    End Property
    Private _OFEDEV As String
    Public Property OFEDEV() As String
        Get
            Return _OFEDEV
        End Get
        Set(ByVal value As String)
            _OFEDEV = value
        End Set
    End Property
    ''' <summary>
    ''' Every bound is kept as String, not Date, and the class neither parses nor orders them.
    ''' FECHA_REC_LOW may therefore hold text later than FECHA_REC_HI, and whatever format arrives
    ''' is passed on unchanged. The three LOW and HI pairs are independent of each other.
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
    ''' <summary>
    ''' Second pair, set and read apart from the first; leaving it unset leaves both members
    ''' Nothing.
    ''' </summary>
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
    ''' <summary>
    ''' Third pair, under the same rules as the first two.
    ''' </summary>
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
    ''' CAMPO_ORDEN and ORDENACION are free text; nothing here limits them to known field names or
    ''' directions.
    ''' </summary>
    Private _CAMPO_ORDEN As String
    Public Property CAMPO_ORDEN() As String
        Get
            Return _CAMPO_ORDEN
        End Get
        Set(ByVal value As String)
            _CAMPO_ORDEN = value
        End Set
    End Property
    Private _ORDENACION As String
    Public Property ORDENACION() As String
        Get
            Return _ORDENACION
        End Get
        Set(ByVal value As String)
            _ORDENACION = value
        End Set
    End Property
    ''' <summary>
    ''' Created with the instance, so a new object's list is empty rather than Nothing and callers
    ''' may add to it at once. The setter keeps the list it is given, not a copy, so later changes
    ''' through either reference show in both. It also accepts Nothing, after which the getter
    ''' returns Nothing.
    ''' </summary>
    Private _listDEVOLUCIONES As New List(Of clsZES_IT_LIST_DEVOL)
    Public Property listDEVOLUCIONES() As List(Of clsZES_IT_LIST_DEVOL)
        Get
            Return _listDEVOLUCIONES
        End Get
        Set(ByVal value As List(Of clsZES_IT_LIST_DEVOL))
            _listDEVOLUCIONES = value
        End Set
    End Property

End Class
End Namespace
