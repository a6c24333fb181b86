' Exception whose ToString gives the error_actualizando_fecha_oferta resource text instead of
' type, message and stack trace.
Namespace Excepciones
    Public Class ExcepcionActualizandoFechaOfertaBD
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_actualizando_fecha_oferta
        End Function
    End Class
End Namespace
