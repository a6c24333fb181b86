' Exception type whose ToString returns only the error_enviando_mail resource string.
Namespace Excepciones
    Public Class ExcepcionEnviandoCorreo
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_enviando_mail
        End Function
    End Class
End Namespace
