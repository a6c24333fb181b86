' Dashboard view model that keeps an expansion flag which raises change notifications, and that
' shows a pedido by locking it against edits and then sending two mediator messages to its
' colleagues.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace ViewModel
''' <summary>
''' Clase auxiliar para operaciones del Dashboard
''' </summary>
''' 
Public Class ViewModelInicioView
    Inherits ViewModelBase

    Private _isExpandedNoticias As Boolean
    Public Property isExpandedNoticias() As Boolean
        Get
            Return _isExpandedNoticias
        End Get
        Set(ByVal value As Boolean)
            _isExpandedNoticias = value
            OnPropertyChanged("isExpandedNoticias")
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub MostrarPedido(ByVal pedido As clsPedido)
        pedido.EDITABLE = False
        pedido.FORMAS_EDITABLE = False
        ' The reload message goes out before GetPedido, so colleagues get the reset first and then
        ' the locked pedido.
        ViewModelBase.Mediator.NotifyColleagues("RecargaPantallaPedido", 0)
        ViewModelBase.Mediator.NotifyColleagues("GetPedido", pedido)
    End Sub

End Class
End Namespace
