' Exception whose ToString yields just the error_recuperando_pedido resource text.
Namespace Excepciones
    Public Class ExcepcionRecuperandoPedido
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_recuperando_pedido
        End Function
    End Class
End Namespace
