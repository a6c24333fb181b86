' Exception whose ToString yields just the error_usuario_no_existe resource text.
Namespace Excepciones
    Public Class ExcepcionUsuarioInexistente
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_usuario_no_existe
        End Function
    End Class
End Namespace
