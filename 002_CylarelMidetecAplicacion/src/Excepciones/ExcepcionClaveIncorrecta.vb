' Exception type whose ToString returns only the error_clave_incorrecta resource string.
Namespace Excepciones
    Public Class ExcepcionClaveIncorrecta
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_clave_incorrecta
        End Function
    End Class
End Namespace
