' Exception type whose ToString returns only the error_abriendo_base_de_datos resource string.
Namespace Excepciones
    Public Class ExcepcionBaseDatos
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_abriendo_base_de_datos
        End Function
    End Class
End Namespace
