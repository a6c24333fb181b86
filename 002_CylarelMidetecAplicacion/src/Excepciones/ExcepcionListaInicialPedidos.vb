' Exception whose ToString yields just the error_busqueda_inicial_pedidos resource text.
Namespace Excepciones
    Public Class ExcepcionListaInicialPedidos
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_busqueda_inicial_pedidos
        End Function
    End Class
End Namespace
