' Exception type whose ToString returns only the error_guardando_oferta resource string.
Namespace Excepciones
    Public Class ExcepcionGuardandoOferta
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_guardando_oferta
        End Function
    End Class
End Namespace
