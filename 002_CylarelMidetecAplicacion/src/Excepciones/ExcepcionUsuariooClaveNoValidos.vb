' Exception type whose ToString returns only the error_usuario_o_clave_no_validos resource string.
Namespace Excepciones
    Public Class ExcepcionUsuariooClaveNoValidos
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_usuario_o_clave_no_validos
        End Function
    End Class
End Namespace
