' Exception type whose ToString returns only the error_recuperando_monturas resource string.
Namespace Excepciones
    Public Class ExcepcionRecuperandoMonturas
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_recuperando_monturas
        End Function
    End Class
End Namespace
