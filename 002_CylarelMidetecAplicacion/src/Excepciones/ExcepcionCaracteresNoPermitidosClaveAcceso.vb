' Exception type whose ToString returns only the error_caracteres_no_permitidos_clave_acceso
' resource string.
Namespace Excepciones
    Public Class ExcepcionCaracteresNoPermitidosClaveAcceso
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_caracteres_no_permitidos_clave_acceso
        End Function
    End Class
End Namespace
