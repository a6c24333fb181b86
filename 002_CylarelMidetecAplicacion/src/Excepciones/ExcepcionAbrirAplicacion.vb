' Exception type whose ToString returns only the error_abriendo_aplicacion resource string.
Namespace Excepciones
    Public Class ExcepcionAbrirAplicacion
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_abriendo_aplicacion
        End Function
    End Class
End Namespace
