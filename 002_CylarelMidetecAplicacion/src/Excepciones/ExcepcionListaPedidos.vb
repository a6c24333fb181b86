' Exception type whose ToString returns only the error_busqueda_pedidos resource string.
Namespace Excepciones
    Public Class ExcepcionListaPedidos
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_busqueda_pedidos
        End Function
    End Class
End Namespace
