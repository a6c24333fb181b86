Namespace View.Pedido.FormasEspesores.Formas
    Partial Public Class FormasScanner
    End Class
End Namespace
