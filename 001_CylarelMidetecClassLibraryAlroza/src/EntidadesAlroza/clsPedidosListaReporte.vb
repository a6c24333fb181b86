Namespace EntidadesAlroza
''' <summary>
''' Wraps a list of clsPedido without inheriting Bindable, so neither replacing nor changing the
''' list raises any notification.
''' </summary>
Public Class clsPedidosListaReporte

    Private _pedidos As New List(Of clsPedido)
    Public Property pedidos() As List(Of clsPedido)
        Get
            Return _pedidos
        End Get
        Set(ByVal value As List(Of clsPedido))
            _pedidos = value
        End Set
    End Property

End Class
End Namespace
