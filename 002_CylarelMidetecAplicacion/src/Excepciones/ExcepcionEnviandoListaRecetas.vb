' Exception whose ToString gives the error_enviando_lista_recetas resource text instead of default
' details.
Namespace Excepciones
    Public Class ExcepcionEnviandoListaRecetas
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_enviando_lista_recetas
        End Function
    End Class
End Namespace
