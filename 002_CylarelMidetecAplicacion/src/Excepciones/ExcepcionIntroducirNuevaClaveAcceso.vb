' Exception type whose ToString returns only the error_introducir_nueva_clave resource string.
Namespace Excepciones
    Public Class ExcepcionIntroducirNuevaClaveAcceso
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_introducir_nueva_clave
        End Function
    End Class
End Namespace
