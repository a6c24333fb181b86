' Exception type whose ToString returns only the error_login resource string.
Namespace Excepciones
    Public Class ExcepcionErrorLogin
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_login
        End Function
    End Class
End Namespace
