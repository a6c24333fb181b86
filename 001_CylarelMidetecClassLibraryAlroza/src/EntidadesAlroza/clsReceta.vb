Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Inherits Bindable, but none of its setters calls OnPropertyChanged; each one only stores the
''' value. A change made through these properties therefore raises no notification from this class,
''' and anything that must react to it has to read the values again itself.
''' </summary>
Public Class clsReceta
    Inherits Bindable

    ''' <summary>
    ''' Identifying strings are stored exactly as given; nothing here checks them for Nothing,
    ''' length or format.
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
    Private _RECETA As String
    Public Property RECETA() As String
        Get
            Return _RECETA
        End Get
        Set(ByVal value As String)
            _RECETA = value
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
    ''' <summary>
    ''' Plain text fields with no link between them in this class. For example, COLOR can be set
    ''' while COLORACION stays Nothing.
    ''' </summary>
    Private _FOTOCROMICO As String
    Public Property FOTOCROMICO() As String
        Get
            Return _FOTOCROMICO
        End Get
        Set(ByVal value As String)
            _FOTOCROMICO = value
        End Set
    End Property
    Private _COLORACION As String
    Public Property COLORACION() As String
        Get
            Return _COLORACION
        End Get
        Set(ByVal value As String)
            _COLORACION = value
        End Set
    End Property
    Private _COLOR As String
    Public Property COLOR() As String
        Get
            Return _COLOR
        End Get
        Set(ByVal value As String)
            _COLOR = value
        End Set
    End Property
    Private _TONO As String
    Public Property TONO() As String
        Get
            Return _TONO
        End Get
        Set(ByVal value As String)
            _TONO = value
        End Set
    End Property
    ''' <summary>
    ''' Each list starts empty, so a fresh clsReceta returns no Nothing from these getters until
    ''' Nothing is assigned. The setter stores the passed reference rather than copying the items,
    ''' so the caller and this object share one list.
    ''' </summary>
    Private _listCABIN As New List(Of clsZES_CAB_INPUT)
    Public Property listCABIN() As List(Of clsZES_CAB_INPUT)
        Get
            Return _listCABIN
        End Get
        Set(ByVal value As List(Of clsZES_CAB_INPUT))
            _listCABIN = value
        End Set
    End Property
    Private _listCABFRM As New List(Of clsZES_CAB_FORMA)
    Public Property listCABFRM() As List(Of clsZES_CAB_FORMA)
        Get
            Return _listCABFRM
        End Get
        Set(ByVal value As List(Of clsZES_CAB_FORMA))
            _listCABFRM = value
        End Set
    End Property
    Private _listOJOIN As New List(Of clsZES_OJO_INPUT)
    Public Property listOJOIN() As List(Of clsZES_OJO_INPUT)
        Get
            Return _listOJOIN
        End Get
        Set(ByVal value As List(Of clsZES_OJO_INPUT))
            _listOJOIN = value
        End Set
    End Property
    ''' <summary>
    ''' Same empty-list start and reference assignment as the other list properties.
    ''' </summary>
    Private _listFORMAS As New List(Of clsZFORMAS)
    Public Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal value As List(Of clsZFORMAS))
            _listFORMAS = value
        End Set
    End Property
    ''' <summary>
    ''' Holds clsBAPIRET1 entries as a list, whereas clsPedidosLista holds a single clsBAPIRET1 in
    ''' oRETURN.
    ''' </summary>
    Private _listTRETURN As New List(Of clsBAPIRET1)
    Public Property listTRETURN() As List(Of clsBAPIRET1)
        Get
            Return _listTRETURN
        End Get
        Set(ByVal value As List(Of clsBAPIRET1))
            _listTRETURN = value
        End Set
    End Property

End Class
End Namespace
