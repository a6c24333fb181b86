' Exception type whose ToString returns only the error_recuperando_receta resource string.
Namespace Excepciones
    Public Class ExcepcionRecuperandoReceta
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_recuperando_receta
        End Function
    End Class
End Namespace
