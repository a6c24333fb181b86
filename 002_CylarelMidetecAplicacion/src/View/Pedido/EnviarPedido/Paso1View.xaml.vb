Namespace View.Pedido.EnviarPedido
    ''' <summary>
    ''' Step 1 of the send dialog (EnviarPedidoView); its DataContext is the ViewModelEnviarPedido.
    ''' </summary>
    Partial Public Class Paso1View
        Inherits System.Windows.Controls.UserControl
    End Class
End Namespace
