' Exception type whose ToString returns only the error_actualizando_oferta resource string.
Namespace Excepciones
    Public Class ExcepcionActualizandoOferta
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_actualizando_oferta
        End Function
    End Class
End Namespace
