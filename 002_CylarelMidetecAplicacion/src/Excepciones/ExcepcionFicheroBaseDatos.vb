' Exception whose ToString yields just the error_leyendo_fichero_base_de_datos resource text.
Namespace Excepciones
    Public Class ExcepcionFicheroBaseDatos
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_leyendo_fichero_base_de_datos
        End Function
    End Class
End Namespace
