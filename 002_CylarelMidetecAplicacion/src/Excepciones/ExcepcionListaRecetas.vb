' Exception whose ToString yields just the error_busqueda_recetas resource text.
Namespace Excepciones
    Public Class ExcepcionListaRecetas
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_busqueda_recetas
        End Function
    End Class
End Namespace
