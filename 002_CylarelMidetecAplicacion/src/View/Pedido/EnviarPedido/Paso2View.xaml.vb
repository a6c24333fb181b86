Namespace View.Pedido.EnviarPedido
    ''' <summary>
    ''' Step 2 of the send dialog (EnviarPedidoView); its DataContext is the ViewModelEnviarPedido.
    ''' </summary>
    Partial Public Class Paso2View
        Inherits System.Windows.Controls.UserControl
    End Class
End Namespace
