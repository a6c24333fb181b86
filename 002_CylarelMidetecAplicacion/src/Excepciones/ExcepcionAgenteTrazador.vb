' Exception whose ToString yields just the error_agente_trazador resource text.
Namespace Excepciones
    Public Class ExcepcionAgenteTrazador
        Inherits Exception

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_agente_trazador
        End Function
    End Class
End Namespace
