Option Strict On

Imports System.Windows.Controls

Namespace View.Pedido
Partial Public Class PedidoView
    Inherits UserControl

End Class
End Namespace
