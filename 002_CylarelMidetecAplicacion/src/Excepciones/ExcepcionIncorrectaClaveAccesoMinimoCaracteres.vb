' Exception whose ToString returns error_clave_incorrecta, the same resource text
' ExcepcionClaveIncorrecta shows.
Namespace Excepciones
    Public Class ExcepcionIncorrectaClaveAccesoMinimoCaracteres
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_clave_incorrecta
        End Function
    End Class
End Namespace
