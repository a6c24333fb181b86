' Exception whose ToString yields the error_base_de_datos_no_abierta resource text, without stack
' trace.
Namespace Excepciones
    Public Class ExcepcionBaseDatosNoAbierta
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_base_de_datos_no_abierta
        End Function
    End Class
End Namespace
