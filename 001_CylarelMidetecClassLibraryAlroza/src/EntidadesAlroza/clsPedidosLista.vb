Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds filter values, sort settings and result holders. Each setter stores the value and then
''' calls OnPropertyChanged, inherited from Bindable, with the property's own name as a string
''' literal. Renaming a property means renaming that literal too, because the compiler does not
''' check it. No setter compares the new value with the old one, so assigning the same value again
''' still makes the call.
''' </summary>
Public Class clsPedidosLista
    Inherits Bindable

    ''' <summary>
    ''' Kept as a plain String with no trimming, padding or length check, so the getter returns
    ''' exactly what was assigned, Nothing included.
    ''' </summary>
    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
            OnPropertyChanged("KUNNR")
        End Set
    End Property
    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
            OnPropertyChanged("VKORG")
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
            OnPropertyChanged("VTWEG")
        End Set
    End Property
    Private _SPART As String
    Public Property SPART() As String
        Get
            Return _SPART
        End Get
        Set(ByVal value As String)
            _SPART = value
            OnPropertyChanged("SPART")
        End Set
    End Property
    Private _VBELN As String
    Public Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal value As String)
            _VBELN = value
            OnPropertyChanged("VBELN")
        End Set
    End Property
    Private _REFCLI As String
    Public Property REFCLI() As String
        Get
            Return _REFCLI
        End Get
        Set(ByVal value As String)
            _REFCLI = value
            OnPropertyChanged("REFCLI")
        End Set
    End Property
    Private _PROD As String
    Public Property PROD() As String
        Get
            Return _PROD
        End Get
        Set(ByVal value As String)
            _PROD = value
            OnPropertyChanged("PROD")
        End Set
    End Property
    ''' <summary>
    ''' Date bounds are held as text, not Date, so no parsing or format check happens here and
    ''' nothing makes the low value come before the high one. For example, a LOW later than HI is
    ''' accepted unchanged.
    ''' </summary>
    Private _FECHA_REC_LOW As String
    Public Property FECHA_REC_LOW() As String
        Get
            Return _FECHA_REC_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC_LOW = value
            OnPropertyChanged("FECHA_REC_LOW")
        End Set
    End Property
    Private _FECHA_REC_HI As String
    Public Property FECHA_REC_HI() As String
        Get
            Return _FECHA_REC_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC_HI = value
            OnPropertyChanged("FECHA_REC_HI")
        End Set
    End Property
    ''' <summary>
    ''' Second low/high pair, independent of the first; setting one pair never touches the other.
    ''' </summary>
    Private _FECHA_REC1_LOW As String
    Public Property FECHA_REC1_LOW() As String
        Get
            Return _FECHA_REC1_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC1_LOW = value
            OnPropertyChanged("FECHA_REC1_LOW")
        End Set
    End Property
    Private _FECHA_REC1_HI As String
    Public Property FECHA_REC1_HI() As String
        Get
            Return _FECHA_REC1_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC1_HI = value
            OnPropertyChanged("FECHA_REC1_HI")
        End Set
    End Property
    ''' <summary>
    ''' Third low/high pair, handled exactly like the other two.
    ''' </summary>
    Private _FECHA_REC2_LOW As String
    Public Property FECHA_REC2_LOW() As String
        Get
            Return _FECHA_REC2_LOW
        End Get
        Set(ByVal value As String)
            _FECHA_REC2_LOW = value
            OnPropertyChanged("FECHA_REC2_LOW")
        End Set
    End Property
    Private _FECHA_REC2_HI As String
    Public Property FECHA_REC2_HI() As String
        Get
            Return _FECHA_REC2_HI
        End Get
        Set(ByVal value As String)
            _FECHA_REC2_HI = value
            OnPropertyChanged("FECHA_REC2_HI")
        End Set
    End Property
    ''' <summary>
    ''' A String rather than a Boolean, so any text is kept as assigned.
    ''' </summary>
    Private _GRABADO As String
    Public Property GRABADO() As String
        Get
            Return _GRABADO
        End Get
        Set(ByVal value As String)
            _GRABADO = value
            OnPropertyChanged("GRABADO")
        End Set
    End Property
    ''' <summary>
    ''' Integer field, so it reads 0 on a new instance instead of Nothing like the String fields,
    ''' and an unset value cannot be told apart from an explicit 0.
    ''' </summary>
    Private _LASTN As Integer
    Public Property LASTN() As Integer
        Get
            Return _LASTN
        End Get
        Set(ByVal value As Integer)
            _LASTN = value
            OnPropertyChanged("LASTN")
        End Set
    End Property
    ''' <summary>
    ''' CAMPO_ORDEN and ORDENACION are free text; no set of allowed values is checked in this class.
    ''' </summary>
    Private _CAMPO_ORDEN As String
    Public Property CAMPO_ORDEN() As String
        Get
            Return _CAMPO_ORDEN
        End Get
        Set(ByVal value As String)
            _CAMPO_ORDEN = value
            OnPropertyChanged("CAMPO_ORDEN")
        End Set
    End Property
    Private _ORDENACION As String
    Public Property ORDENACION() As String
        Get
            Return _ORDENACION
        End Get
        Set(ByVal value As String)
            _ORDENACION = value
            OnPropertyChanged("ORDENACION")
        End Set
    End Property
    ''' <summary>
    ''' Created with New at construction, so reading oRETURN on a fresh instance gives an empty
    ''' object, not Nothing. Assigning Nothing through the setter is still allowed and undoes that.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _oRETURN = value
            OnPropertyChanged("oRETURN")
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty list so callers can Add without a null check. Only replacing the whole
    ''' list through the setter calls OnPropertyChanged. Adding or removing items on the existing
    ''' List(Of T) raises nothing, because List(Of T) has no change events.
    ''' </summary>
    Private _listLISTAPEDIDOS As New List(Of clsZLISTPEDIDOS)
    Public Property listLISTAPEDIDOS() As List(Of clsZLISTPEDIDOS)
        Get
            Return _listLISTAPEDIDOS
        End Get
        Set(ByVal value As List(Of clsZLISTPEDIDOS))
            _listLISTAPEDIDOS = value
            OnPropertyChanged("listLISTAPEDIDOS")
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as listLISTAPEDIDOS: empty on creation, and the notification comes only when
    ''' the reference is replaced.
    ''' </summary>
    Private _listLISTARUTAPEDIDOS As New List(Of clsZRUTAPEDIDOS)
    Public Property listLISTARUTAPEDIDOS() As List(Of clsZRUTAPEDIDOS)
        Get
            Return _listLISTARUTAPEDIDOS
        End Get
        Set(ByVal value As List(Of clsZRUTAPEDIDOS))
            _listLISTARUTAPEDIDOS = value
            OnPropertyChanged("listLISTARUTAPEDIDOS")
        End Set
    End Property
    ''' <summary>
    ''' Held as String, so the value arrives as text and this class does no numeric conversion or
    ''' range check.
    ''' </summary>
    Private _esfera As String
    Public Property esfera() As String
        Get
            Return _esfera
        End Get
        Set(ByVal value As String)
            _esfera = value
            OnPropertyChanged("esfera")
        End Set
    End Property
    Private _cilindro As String
    Public Property cilindro() As String
        Get
            Return _cilindro
        End Get
        Set(ByVal value As String)
            _cilindro = value
            OnPropertyChanged("cilindro")
        End Set
    End Property
    Private _adicion As String
    Public Property adicion() As String
        Get
            Return _adicion
        End Get
        Set(ByVal value As String)
            _adicion = value
            OnPropertyChanged("adicion")
        End Set
    End Property
    Private _ENTREGA As String
    Public Property ENTREGA() As String
        Get
            Return _ENTREGA
        End Get
        Set(ByVal value As String)
            _ENTREGA = value
            OnPropertyChanged("ENTREGA")
        End Set
    End Property
    ''' <summary>
    ''' Boolean that defaults to False on a new instance.
    ''' </summary>
    Private _TodosLosSolicitantes As Boolean
    Public Property TodosLosSolicitantes() As Boolean
        Get
            Return _TodosLosSolicitantes
        End Get
        Set(ByVal value As Boolean)
            _TodosLosSolicitantes = value
            OnPropertyChanged("TodosLosSolicitantes")
        End Set
    End Property

End Class
End Namespace
