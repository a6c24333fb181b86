' Exception whose ToString yields just the error_base_de_datos resource text.
Namespace Excepciones
    Public Class ExcepcionDB
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_base_de_datos
        End Function
    End Class
End Namespace
