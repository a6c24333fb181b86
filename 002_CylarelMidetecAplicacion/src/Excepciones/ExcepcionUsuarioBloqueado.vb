' Exception type whose ToString returns only the error_usuario_bloqueado resource string.
Namespace Excepciones
    Public Class ExcepcionUsuarioBloqueado
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_usuario_bloqueado
        End Function
    End Class
End Namespace
