Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds one CLIENTE and two independent lists, each created empty with the instance and replaced
''' by reference, not copied, when set. Nothing keeps the two lists in step, and the setters raise
''' no notification despite the Bindable base.
''' </summary>
Public Class clsFormasLista
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property
    Private _listFORMAS_CTE As New List(Of clsZFORMAS_CTE)
    Public Property listFORMAS_CTE() As List(Of clsZFORMAS_CTE)
        Get
            Return _listFORMAS_CTE
        End Get
        Set(ByVal value As List(Of clsZFORMAS_CTE))
            _listFORMAS_CTE = value
        End Set
    End Property
    ''' <summary>
    ''' Separate from listFORMAS_CTE: filling one leaves the other empty.
    ''' </summary>
    Private _listFORMAS_CTE_LIST As New List(Of clsZFORMAS_CTE_LIST)
    Public Property listFORMAS_CTE_LIST() As List(Of clsZFORMAS_CTE_LIST)
        Get
            Return _listFORMAS_CTE_LIST
        End Get
        Set(ByVal value As List(Of clsZFORMAS_CTE_LIST))
            _listFORMAS_CTE_LIST = value
        End Set
    End Property

End Class
End Namespace
