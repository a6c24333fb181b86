' Exception whose ToString gives only the error_signo_interrogacion_no_permitido_clave_acceso
' resource text, without stack trace.
Namespace Excepciones
    Public Class ExcepcionSignoInterrogacionNoPermitidoClaveAcceso
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_signo_interrogacion_no_permitido_clave_acceso
        End Function
    End Class
End Namespace
