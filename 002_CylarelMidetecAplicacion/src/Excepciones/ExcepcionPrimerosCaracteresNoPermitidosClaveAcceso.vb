' Exception whose ToString returns error_caracteres_no_permitidos_clave_acceso, the same text
' ExcepcionCaracteresNoPermitidosClaveAcceso shows.
Namespace Excepciones
    Public Class ExcepcionPrimerosCaracteresNoPermitidosClaveAcceso
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_caracteres_no_permitidos_clave_acceso
        End Function
    End Class
End Namespace
