' Exception whose ToString gives just the error_clave_acceso_no_permitida resource text.
Namespace Excepciones
    Public Class ExcepcionClaveAccesoNoPermitidas
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_clave_acceso_no_permitida
        End Function
    End Class
End Namespace
